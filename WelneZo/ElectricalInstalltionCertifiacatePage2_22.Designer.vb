Partial Class ElectricalInstalltionCertifiacatePage2_22
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        GroupControlDesign = New DevExpress.XtraEditors.GroupControl()
        SimpleButtonDesign1 = New DevExpress.XtraEditors.SimpleButton()
        LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Design_1_Tel = New DevExpress.XtraEditors.TextEdit()
        LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Design_1_Reg = New DevExpress.XtraEditors.TextEdit()
        LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        Design_1_PostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        Design_1 = New DevExpress.XtraEditors.TextEdit()
        Design_1_Address = New DevExpress.XtraEditors.MemoEdit()
        PanelDesign = New Panel()
        SimpleButtonInspectionTesting = New DevExpress.XtraEditors.SimpleButton()
        SimpleButtonConstruction = New DevExpress.XtraEditors.SimpleButton()
        SimpleButtonDesign2 = New DevExpress.XtraEditors.SimpleButton()
        LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Inspection_tel = New DevExpress.XtraEditors.TextEdit()
        Design_2_Address = New DevExpress.XtraEditors.MemoEdit()
        LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Design_2 = New DevExpress.XtraEditors.TextEdit()
        Inspection_reg = New DevExpress.XtraEditors.TextEdit()
        LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Inspection_postcode = New DevExpress.XtraEditors.TextEdit()
        LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Design_2_PostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Design_2_Reg = New DevExpress.XtraEditors.TextEdit()
        Inspection = New DevExpress.XtraEditors.TextEdit()
        LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Inspection_address = New DevExpress.XtraEditors.MemoEdit()
        Design_2_Tel = New DevExpress.XtraEditors.TextEdit()
        LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Construction_address = New DevExpress.XtraEditors.MemoEdit()
        Construction_tel = New DevExpress.XtraEditors.TextEdit()
        Construction = New DevExpress.XtraEditors.TextEdit()
        LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Construction_reg = New DevExpress.XtraEditors.TextEdit()
        LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Construction_postcode = New DevExpress.XtraEditors.TextEdit()
        GroupControlComments = New DevExpress.XtraEditors.GroupControl()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        TextboxComments = New DevExpress.XtraEditors.MemoEdit()
        GroupControlParticulars = New DevExpress.XtraEditors.GroupControl()
        TextEditMainSwitchLocation = New DevExpress.XtraEditors.TextEdit()
        LabelControlMainSwLoc = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditMainSwitchRCDType = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxLightning = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxGas = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxStractural = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxOil = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxWater = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxBondingContinuity = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxBondinigEarthContinuity = New DevExpress.XtraEditors.ComboBoxEdit()
        Label6 = New Label()
        TextEditOtherBonding = New DevExpress.XtraEditors.TextEdit()
        LabelControl93 = New DevExpress.XtraEditors.LabelControl()
        LabelControl92 = New DevExpress.XtraEditors.LabelControl()
        LabelControl91 = New DevExpress.XtraEditors.LabelControl()
        LabelControl90 = New DevExpress.XtraEditors.LabelControl()
        LabelControl89 = New DevExpress.XtraEditors.LabelControl()
        LabelControl88 = New DevExpress.XtraEditors.LabelControl()
        LabelControl87 = New DevExpress.XtraEditors.LabelControl()
        LabelControl86 = New DevExpress.XtraEditors.LabelControl()
        LabelControl85 = New DevExpress.XtraEditors.LabelControl()
        TextEditBondingCSA = New DevExpress.XtraEditors.TextEdit()
        LabelControl84 = New DevExpress.XtraEditors.LabelControl()
        TextEditBondingEarthingCSA = New DevExpress.XtraEditors.TextEdit()
        LabelControl81 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditBondingConductorMaterial = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl79 = New DevExpress.XtraEditors.LabelControl()
        LabelControl80 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditBondingEarthingConductorMaterial = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl78 = New DevExpress.XtraEditors.LabelControl()
        LabelControl77 = New DevExpress.XtraEditors.LabelControl()
        LabelControl76 = New DevExpress.XtraEditors.LabelControl()
        Label5 = New Label()
        Label4 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        MainSwitchRCDmSat1xIDn = New DevExpress.XtraEditors.TextEdit()
        LabelControl75 = New DevExpress.XtraEditors.LabelControl()
        MainSwitchRCDmS = New DevExpress.XtraEditors.TextEdit()
        LabelControl73 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditMainSwitchRCDIdn = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl69 = New DevExpress.XtraEditors.LabelControl()
        LabelControl68 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditSupplyConductorMaterial = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditSupplyConductorCSA = New DevExpress.XtraEditors.TextEdit()
        LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        TextEditMainSwitchVoltage = New DevExpress.XtraEditors.TextEdit()
        LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        TextEditMainSwitchSetting = New DevExpress.XtraEditors.TextEdit()
        LabelControl62 = New DevExpress.XtraEditors.LabelControl()
        LabelControl59 = New DevExpress.XtraEditors.LabelControl()
        TextEditMainSwitchRating = New DevExpress.XtraEditors.TextEdit()
        LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditMainSwitchPoles = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditMainSwitchBSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditProterctiveMeasurementsForShock = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        Panel4 = New Panel()
        RadioButtonMaxDemandInKVA = New RadioButton()
        RadioButtonMaxDemandInAmperes = New RadioButton()
        TextEditMaxDemand = New DevExpress.XtraEditors.TextEdit()
        LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditElectrodeMethidMeasurement = New DevExpress.XtraEditors.ComboBoxEdit()
        Panel7 = New Panel()
        RadioButtonMeansOfEarthingDistributor = New RadioButton()
        RadioButtonMeansOfEarthingElectrode = New RadioButton()
        LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        TextEditElectrodeLocation = New DevExpress.XtraEditors.TextEdit()
        LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        TextEditElectrodeResistance = New DevExpress.XtraEditors.TextEdit()
        LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        LabelControl70 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditElectrodeType = New DevExpress.XtraEditors.ComboBoxEdit()
        ExtraSupplySettings1 = New ExtraSupplySettings_26()
        CType(GroupControlDesign, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlDesign.SuspendLayout()
        CType(Design_1_Tel.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_1_Reg.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_1_PostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_1_Address.Properties, ComponentModel.ISupportInitialize).BeginInit()
        PanelDesign.SuspendLayout()
        CType(Inspection_tel.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_2_Address.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspection_reg.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspection_postcode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_2_PostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_2_Reg.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspection.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspection_address.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_2_Tel.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Construction_address.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Construction_tel.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Construction.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Construction_reg.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Construction_postcode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlComments, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlComments.SuspendLayout()
        CType(TextboxComments.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlParticulars, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlParticulars.SuspendLayout()
        CType(TextEditMainSwitchLocation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchRCDType.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxLightning.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxGas.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxStractural.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxOil.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxWater.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxBondingContinuity.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxBondinigEarthContinuity.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditOtherBonding.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditBondingCSA.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditBondingEarthingCSA.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditBondingConductorMaterial.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditBondingEarthingConductorMaterial.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MainSwitchRCDmSat1xIDn.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MainSwitchRCDmS.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchRCDIdn.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditSupplyConductorMaterial.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditSupplyConductorCSA.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchVoltage.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchSetting.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchRating.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchPoles.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchBSEN.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditProterctiveMeasurementsForShock.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Panel4.SuspendLayout()
        CType(TextEditMaxDemand.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditElectrodeMethidMeasurement.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Panel7.SuspendLayout()
        CType(TextEditElectrodeLocation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditElectrodeResistance.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditElectrodeType.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControlDesign
        ' 
        GroupControlDesign.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlDesign.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlDesign.AppearanceCaption.Options.UseFont = True
        GroupControlDesign.Controls.Add(SimpleButtonDesign1)
        GroupControlDesign.Controls.Add(LabelControl24)
        GroupControlDesign.Controls.Add(Design_1_Tel)
        GroupControlDesign.Controls.Add(LabelControl36)
        GroupControlDesign.Controls.Add(Design_1_Reg)
        GroupControlDesign.Controls.Add(LabelControl35)
        GroupControlDesign.Controls.Add(Design_1_PostCode)
        GroupControlDesign.Controls.Add(LabelControl32)
        GroupControlDesign.Controls.Add(LabelControl33)
        GroupControlDesign.Controls.Add(LabelControl34)
        GroupControlDesign.Controls.Add(Design_1)
        GroupControlDesign.Controls.Add(Design_1_Address)
        GroupControlDesign.Controls.Add(PanelDesign)
        GroupControlDesign.Location = New Point(4, 4)
        GroupControlDesign.Margin = New Padding(4)
        GroupControlDesign.Name = "GroupControlDesign"
        GroupControlDesign.Size = New Size(992, 560)
        GroupControlDesign.TabIndex = 0
        GroupControlDesign.Text = "PARTICULARS OF SIGNATORIES TO THE ELECTRICAL INSTALLATION CERTIFICATE"
        ' 
        ' SimpleButtonDesign1
        ' 
        SimpleButtonDesign1.Location = New Point(9, 74)
        SimpleButtonDesign1.Margin = New Padding(4)
        SimpleButtonDesign1.Name = "SimpleButtonDesign1"
        SimpleButtonDesign1.Size = New Size(35, 28)
        SimpleButtonDesign1.TabIndex = 45
        SimpleButtonDesign1.TabStop = False
        SimpleButtonDesign1.Text = "..."
        ' 
        ' LabelControl24
        ' 
        LabelControl24.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl24.Appearance.Options.UseFont = True
        LabelControl24.Location = New Point(9, 47)
        LabelControl24.Margin = New Padding(4)
        LabelControl24.Name = "LabelControl24"
        LabelControl24.Size = New Size(56, 13)
        LabelControl24.TabIndex = 10
        LabelControl24.Text = "DESIGN (1)"
        ' 
        ' Design_1_Tel
        ' 
        Design_1_Tel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Design_1_Tel.Location = New Point(813, 129)
        Design_1_Tel.Margin = New Padding(4)
        Design_1_Tel.Name = "Design_1_Tel"
        Design_1_Tel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_1_Tel.Properties.Appearance.Options.UseFont = True
        Design_1_Tel.Size = New Size(172, 20)
        Design_1_Tel.TabIndex = 9
        ' 
        ' LabelControl36
        ' 
        LabelControl36.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl36.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl36.Appearance.Options.UseFont = True
        LabelControl36.Location = New Point(674, 133)
        LabelControl36.Margin = New Padding(4)
        LabelControl36.Name = "LabelControl36"
        LabelControl36.Size = New Size(91, 13)
        LabelControl36.TabIndex = 8
        LabelControl36.Text = "Telephone Number"
        ' 
        ' Design_1_Reg
        ' 
        Design_1_Reg.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Design_1_Reg.Location = New Point(813, 75)
        Design_1_Reg.Margin = New Padding(4)
        Design_1_Reg.Name = "Design_1_Reg"
        Design_1_Reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_1_Reg.Properties.Appearance.Options.UseFont = True
        Design_1_Reg.Size = New Size(172, 20)
        Design_1_Reg.TabIndex = 7
        ' 
        ' LabelControl35
        ' 
        LabelControl35.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl35.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl35.Appearance.Options.UseFont = True
        LabelControl35.Location = New Point(674, 75)
        LabelControl35.Margin = New Padding(4)
        LabelControl35.Name = "LabelControl35"
        LabelControl35.Size = New Size(96, 26)
        LabelControl35.TabIndex = 6
        LabelControl35.Text = "Registration Number" & vbCrLf & "(if applicable)"
        ' 
        ' Design_1_PostCode
        ' 
        Design_1_PostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Design_1_PostCode.Location = New Point(574, 129)
        Design_1_PostCode.Margin = New Padding(4)
        Design_1_PostCode.Name = "Design_1_PostCode"
        Design_1_PostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_1_PostCode.Properties.Appearance.Options.UseFont = True
        Design_1_PostCode.Size = New Size(84, 20)
        Design_1_PostCode.TabIndex = 5
        ' 
        ' LabelControl32
        ' 
        LabelControl32.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl32.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl32.Appearance.Options.UseFont = True
        LabelControl32.Location = New Point(508, 133)
        LabelControl32.Margin = New Padding(4)
        LabelControl32.Name = "LabelControl32"
        LabelControl32.Size = New Size(45, 13)
        LabelControl32.TabIndex = 4
        LabelControl32.Text = "Postcode"
        ' 
        ' LabelControl33
        ' 
        LabelControl33.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl33.Appearance.Options.UseFont = True
        LabelControl33.Location = New Point(142, 79)
        LabelControl33.Margin = New Padding(4)
        LabelControl33.Name = "LabelControl33"
        LabelControl33.Size = New Size(38, 13)
        LabelControl33.TabIndex = 3
        LabelControl33.Text = "Address"
        ' 
        ' LabelControl34
        ' 
        LabelControl34.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl34.Appearance.Options.UseFont = True
        LabelControl34.Location = New Point(142, 47)
        LabelControl34.Margin = New Padding(4)
        LabelControl34.Name = "LabelControl34"
        LabelControl34.Size = New Size(59, 13)
        LabelControl34.TabIndex = 1
        LabelControl34.Text = "Trading Title"
        ' 
        ' Design_1
        ' 
        Design_1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Design_1.Location = New Point(231, 43)
        Design_1.Margin = New Padding(4)
        Design_1.Name = "Design_1"
        Design_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_1.Properties.Appearance.Options.UseFont = True
        Design_1.Size = New Size(754, 20)
        Design_1.TabIndex = 0
        ' 
        ' Design_1_Address
        ' 
        Design_1_Address.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Design_1_Address.Location = New Point(231, 75)
        Design_1_Address.Margin = New Padding(4)
        Design_1_Address.Name = "Design_1_Address"
        Design_1_Address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_1_Address.Properties.Appearance.Options.UseFont = True
        Design_1_Address.Size = New Size(427, 47)
        Design_1_Address.TabIndex = 2
        ' 
        ' PanelDesign
        ' 
        PanelDesign.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PanelDesign.Controls.Add(SimpleButtonInspectionTesting)
        PanelDesign.Controls.Add(SimpleButtonConstruction)
        PanelDesign.Controls.Add(SimpleButtonDesign2)
        PanelDesign.Controls.Add(LabelControl42)
        PanelDesign.Controls.Add(LabelControl25)
        PanelDesign.Controls.Add(Inspection_tel)
        PanelDesign.Controls.Add(Design_2_Address)
        PanelDesign.Controls.Add(LabelControl43)
        PanelDesign.Controls.Add(Design_2)
        PanelDesign.Controls.Add(Inspection_reg)
        PanelDesign.Controls.Add(LabelControl30)
        PanelDesign.Controls.Add(LabelControl44)
        PanelDesign.Controls.Add(LabelControl29)
        PanelDesign.Controls.Add(Inspection_postcode)
        PanelDesign.Controls.Add(LabelControl28)
        PanelDesign.Controls.Add(LabelControl45)
        PanelDesign.Controls.Add(Design_2_PostCode)
        PanelDesign.Controls.Add(LabelControl46)
        PanelDesign.Controls.Add(LabelControl27)
        PanelDesign.Controls.Add(LabelControl47)
        PanelDesign.Controls.Add(Design_2_Reg)
        PanelDesign.Controls.Add(Inspection)
        PanelDesign.Controls.Add(LabelControl26)
        PanelDesign.Controls.Add(Inspection_address)
        PanelDesign.Controls.Add(Design_2_Tel)
        PanelDesign.Controls.Add(LabelControl31)
        PanelDesign.Controls.Add(Construction_address)
        PanelDesign.Controls.Add(Construction_tel)
        PanelDesign.Controls.Add(Construction)
        PanelDesign.Controls.Add(LabelControl37)
        PanelDesign.Controls.Add(LabelControl41)
        PanelDesign.Controls.Add(Construction_reg)
        PanelDesign.Controls.Add(LabelControl40)
        PanelDesign.Controls.Add(LabelControl38)
        PanelDesign.Controls.Add(LabelControl39)
        PanelDesign.Controls.Add(Construction_postcode)
        PanelDesign.Location = New Point(5, 161)
        PanelDesign.Name = "PanelDesign"
        PanelDesign.Size = New Size(982, 394)
        PanelDesign.TabIndex = 44
        ' 
        ' SimpleButtonInspectionTesting
        ' 
        SimpleButtonInspectionTesting.Location = New Point(4, 316)
        SimpleButtonInspectionTesting.Margin = New Padding(4)
        SimpleButtonInspectionTesting.Name = "SimpleButtonInspectionTesting"
        SimpleButtonInspectionTesting.Size = New Size(35, 28)
        SimpleButtonInspectionTesting.TabIndex = 48
        SimpleButtonInspectionTesting.TabStop = False
        SimpleButtonInspectionTesting.Text = "..."
        ' 
        ' SimpleButtonConstruction
        ' 
        SimpleButtonConstruction.Location = New Point(4, 175)
        SimpleButtonConstruction.Margin = New Padding(4)
        SimpleButtonConstruction.Name = "SimpleButtonConstruction"
        SimpleButtonConstruction.Size = New Size(35, 28)
        SimpleButtonConstruction.TabIndex = 47
        SimpleButtonConstruction.TabStop = False
        SimpleButtonConstruction.Text = "..."
        ' 
        ' SimpleButtonDesign2
        ' 
        SimpleButtonDesign2.Location = New Point(4, 47)
        SimpleButtonDesign2.Margin = New Padding(4)
        SimpleButtonDesign2.Name = "SimpleButtonDesign2"
        SimpleButtonDesign2.Size = New Size(35, 28)
        SimpleButtonDesign2.TabIndex = 46
        SimpleButtonDesign2.TabStop = False
        SimpleButtonDesign2.Text = "..."
        ' 
        ' LabelControl42
        ' 
        LabelControl42.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl42.Appearance.Options.UseFont = True
        LabelControl42.Location = New Point(4, 276)
        LabelControl42.Margin = New Padding(4)
        LabelControl42.Name = "LabelControl42"
        LabelControl42.Size = New Size(73, 26)
        LabelControl42.TabIndex = 43
        LabelControl42.Text = "INSPECTION" & vbCrLf & "AND TESTING"
        ' 
        ' LabelControl25
        ' 
        LabelControl25.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl25.Appearance.Options.UseFont = True
        LabelControl25.Location = New Point(4, 24)
        LabelControl25.Margin = New Padding(4)
        LabelControl25.Name = "LabelControl25"
        LabelControl25.Size = New Size(56, 13)
        LabelControl25.TabIndex = 21
        LabelControl25.Text = "DESIGN (2)"
        ' 
        ' Inspection_tel
        ' 
        Inspection_tel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspection_tel.Location = New Point(808, 359)
        Inspection_tel.Margin = New Padding(4)
        Inspection_tel.Name = "Inspection_tel"
        Inspection_tel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspection_tel.Properties.Appearance.Options.UseFont = True
        Inspection_tel.Size = New Size(172, 20)
        Inspection_tel.TabIndex = 42
        ' 
        ' Design_2_Address
        ' 
        Design_2_Address.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Design_2_Address.Location = New Point(226, 52)
        Design_2_Address.Margin = New Padding(4)
        Design_2_Address.Name = "Design_2_Address"
        Design_2_Address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_2_Address.Properties.Appearance.Options.UseFont = True
        Design_2_Address.Size = New Size(427, 47)
        Design_2_Address.TabIndex = 13
        ' 
        ' LabelControl43
        ' 
        LabelControl43.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl43.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl43.Appearance.Options.UseFont = True
        LabelControl43.Location = New Point(669, 362)
        LabelControl43.Margin = New Padding(4)
        LabelControl43.Name = "LabelControl43"
        LabelControl43.Size = New Size(91, 13)
        LabelControl43.TabIndex = 41
        LabelControl43.Text = "Telephone Number"
        ' 
        ' Design_2
        ' 
        Design_2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Design_2.Location = New Point(226, 20)
        Design_2.Margin = New Padding(4)
        Design_2.Name = "Design_2"
        Design_2.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_2.Properties.Appearance.Options.UseFont = True
        Design_2.Size = New Size(754, 20)
        Design_2.TabIndex = 11
        ' 
        ' Inspection_reg
        ' 
        Inspection_reg.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspection_reg.Location = New Point(808, 304)
        Inspection_reg.Margin = New Padding(4)
        Inspection_reg.Name = "Inspection_reg"
        Inspection_reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspection_reg.Properties.Appearance.Options.UseFont = True
        Inspection_reg.Size = New Size(172, 20)
        Inspection_reg.TabIndex = 40
        ' 
        ' LabelControl30
        ' 
        LabelControl30.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl30.Appearance.Options.UseFont = True
        LabelControl30.Location = New Point(137, 24)
        LabelControl30.Margin = New Padding(4)
        LabelControl30.Name = "LabelControl30"
        LabelControl30.Size = New Size(59, 13)
        LabelControl30.TabIndex = 12
        LabelControl30.Text = "Trading Title"
        ' 
        ' LabelControl44
        ' 
        LabelControl44.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl44.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl44.Appearance.Options.UseFont = True
        LabelControl44.Location = New Point(669, 304)
        LabelControl44.Margin = New Padding(4)
        LabelControl44.Name = "LabelControl44"
        LabelControl44.Size = New Size(96, 26)
        LabelControl44.TabIndex = 39
        LabelControl44.Text = "Registration Number" & vbCrLf & "(if applicable)"
        ' 
        ' LabelControl29
        ' 
        LabelControl29.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl29.Appearance.Options.UseFont = True
        LabelControl29.Location = New Point(137, 56)
        LabelControl29.Margin = New Padding(4)
        LabelControl29.Name = "LabelControl29"
        LabelControl29.Size = New Size(38, 13)
        LabelControl29.TabIndex = 14
        LabelControl29.Text = "Address"
        ' 
        ' Inspection_postcode
        ' 
        Inspection_postcode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspection_postcode.Location = New Point(569, 359)
        Inspection_postcode.Margin = New Padding(4)
        Inspection_postcode.Name = "Inspection_postcode"
        Inspection_postcode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspection_postcode.Properties.Appearance.Options.UseFont = True
        Inspection_postcode.Size = New Size(84, 20)
        Inspection_postcode.TabIndex = 38
        ' 
        ' LabelControl28
        ' 
        LabelControl28.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl28.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl28.Appearance.Options.UseFont = True
        LabelControl28.Location = New Point(503, 110)
        LabelControl28.Margin = New Padding(4)
        LabelControl28.Name = "LabelControl28"
        LabelControl28.Size = New Size(45, 13)
        LabelControl28.TabIndex = 15
        LabelControl28.Text = "Postcode"
        ' 
        ' LabelControl45
        ' 
        LabelControl45.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl45.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl45.Appearance.Options.UseFont = True
        LabelControl45.Location = New Point(503, 362)
        LabelControl45.Margin = New Padding(4)
        LabelControl45.Name = "LabelControl45"
        LabelControl45.Size = New Size(45, 13)
        LabelControl45.TabIndex = 37
        LabelControl45.Text = "Postcode"
        ' 
        ' Design_2_PostCode
        ' 
        Design_2_PostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Design_2_PostCode.Location = New Point(569, 106)
        Design_2_PostCode.Margin = New Padding(4)
        Design_2_PostCode.Name = "Design_2_PostCode"
        Design_2_PostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_2_PostCode.Properties.Appearance.Options.UseFont = True
        Design_2_PostCode.Size = New Size(84, 20)
        Design_2_PostCode.TabIndex = 16
        ' 
        ' LabelControl46
        ' 
        LabelControl46.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl46.Appearance.Options.UseFont = True
        LabelControl46.Location = New Point(137, 307)
        LabelControl46.Margin = New Padding(4)
        LabelControl46.Name = "LabelControl46"
        LabelControl46.Size = New Size(38, 13)
        LabelControl46.TabIndex = 36
        LabelControl46.Text = "Address"
        ' 
        ' LabelControl27
        ' 
        LabelControl27.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl27.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl27.Appearance.Options.UseFont = True
        LabelControl27.Location = New Point(669, 52)
        LabelControl27.Margin = New Padding(4)
        LabelControl27.Name = "LabelControl27"
        LabelControl27.Size = New Size(96, 26)
        LabelControl27.TabIndex = 17
        LabelControl27.Text = "Registration Number" & vbCrLf & "(if applicable)"
        ' 
        ' LabelControl47
        ' 
        LabelControl47.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl47.Appearance.Options.UseFont = True
        LabelControl47.Location = New Point(137, 275)
        LabelControl47.Margin = New Padding(4)
        LabelControl47.Name = "LabelControl47"
        LabelControl47.Size = New Size(59, 13)
        LabelControl47.TabIndex = 34
        LabelControl47.Text = "Trading Title"
        ' 
        ' Design_2_Reg
        ' 
        Design_2_Reg.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Design_2_Reg.Location = New Point(808, 52)
        Design_2_Reg.Margin = New Padding(4)
        Design_2_Reg.Name = "Design_2_Reg"
        Design_2_Reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_2_Reg.Properties.Appearance.Options.UseFont = True
        Design_2_Reg.Size = New Size(172, 20)
        Design_2_Reg.TabIndex = 18
        ' 
        ' Inspection
        ' 
        Inspection.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspection.Location = New Point(226, 272)
        Inspection.Margin = New Padding(4)
        Inspection.Name = "Inspection"
        Inspection.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspection.Properties.Appearance.Options.UseFont = True
        Inspection.Size = New Size(754, 20)
        Inspection.TabIndex = 33
        ' 
        ' LabelControl26
        ' 
        LabelControl26.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl26.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl26.Appearance.Options.UseFont = True
        LabelControl26.Location = New Point(669, 110)
        LabelControl26.Margin = New Padding(4)
        LabelControl26.Name = "LabelControl26"
        LabelControl26.Size = New Size(91, 13)
        LabelControl26.TabIndex = 19
        LabelControl26.Text = "Telephone Number"
        ' 
        ' Inspection_address
        ' 
        Inspection_address.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspection_address.Location = New Point(226, 304)
        Inspection_address.Margin = New Padding(4)
        Inspection_address.Name = "Inspection_address"
        Inspection_address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspection_address.Properties.Appearance.Options.UseFont = True
        Inspection_address.Size = New Size(427, 47)
        Inspection_address.TabIndex = 35
        ' 
        ' Design_2_Tel
        ' 
        Design_2_Tel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Design_2_Tel.Location = New Point(808, 106)
        Design_2_Tel.Margin = New Padding(4)
        Design_2_Tel.Name = "Design_2_Tel"
        Design_2_Tel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_2_Tel.Properties.Appearance.Options.UseFont = True
        Design_2_Tel.Size = New Size(172, 20)
        Design_2_Tel.TabIndex = 20
        ' 
        ' LabelControl31
        ' 
        LabelControl31.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl31.Appearance.Options.UseFont = True
        LabelControl31.Location = New Point(4, 152)
        LabelControl31.Margin = New Padding(4)
        LabelControl31.Name = "LabelControl31"
        LabelControl31.Size = New Size(86, 13)
        LabelControl31.TabIndex = 32
        LabelControl31.Text = "CONSTRUCTION"
        ' 
        ' Construction_address
        ' 
        Construction_address.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Construction_address.Location = New Point(226, 180)
        Construction_address.Margin = New Padding(4)
        Construction_address.Name = "Construction_address"
        Construction_address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Construction_address.Properties.Appearance.Options.UseFont = True
        Construction_address.Size = New Size(427, 47)
        Construction_address.TabIndex = 24
        ' 
        ' Construction_tel
        ' 
        Construction_tel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Construction_tel.Location = New Point(808, 234)
        Construction_tel.Margin = New Padding(4)
        Construction_tel.Name = "Construction_tel"
        Construction_tel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Construction_tel.Properties.Appearance.Options.UseFont = True
        Construction_tel.Size = New Size(172, 20)
        Construction_tel.TabIndex = 31
        ' 
        ' Construction
        ' 
        Construction.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Construction.Location = New Point(226, 148)
        Construction.Margin = New Padding(4)
        Construction.Name = "Construction"
        Construction.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Construction.Properties.Appearance.Options.UseFont = True
        Construction.Size = New Size(754, 20)
        Construction.TabIndex = 22
        ' 
        ' LabelControl37
        ' 
        LabelControl37.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl37.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl37.Appearance.Options.UseFont = True
        LabelControl37.Location = New Point(669, 238)
        LabelControl37.Margin = New Padding(4)
        LabelControl37.Name = "LabelControl37"
        LabelControl37.Size = New Size(91, 13)
        LabelControl37.TabIndex = 30
        LabelControl37.Text = "Telephone Number"
        ' 
        ' LabelControl41
        ' 
        LabelControl41.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl41.Appearance.Options.UseFont = True
        LabelControl41.Location = New Point(137, 151)
        LabelControl41.Margin = New Padding(4)
        LabelControl41.Name = "LabelControl41"
        LabelControl41.Size = New Size(59, 13)
        LabelControl41.TabIndex = 23
        LabelControl41.Text = "Trading Title"
        ' 
        ' Construction_reg
        ' 
        Construction_reg.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Construction_reg.Location = New Point(808, 180)
        Construction_reg.Margin = New Padding(4)
        Construction_reg.Name = "Construction_reg"
        Construction_reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Construction_reg.Properties.Appearance.Options.UseFont = True
        Construction_reg.Size = New Size(172, 20)
        Construction_reg.TabIndex = 29
        ' 
        ' LabelControl40
        ' 
        LabelControl40.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl40.Appearance.Options.UseFont = True
        LabelControl40.Location = New Point(137, 183)
        LabelControl40.Margin = New Padding(4)
        LabelControl40.Name = "LabelControl40"
        LabelControl40.Size = New Size(38, 13)
        LabelControl40.TabIndex = 25
        LabelControl40.Text = "Address"
        ' 
        ' LabelControl38
        ' 
        LabelControl38.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl38.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl38.Appearance.Options.UseFont = True
        LabelControl38.Location = New Point(669, 180)
        LabelControl38.Margin = New Padding(4)
        LabelControl38.Name = "LabelControl38"
        LabelControl38.Size = New Size(96, 26)
        LabelControl38.TabIndex = 28
        LabelControl38.Text = "Registration Number" & vbCrLf & "(if applicable)"
        ' 
        ' LabelControl39
        ' 
        LabelControl39.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl39.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl39.Appearance.Options.UseFont = True
        LabelControl39.Location = New Point(503, 238)
        LabelControl39.Margin = New Padding(4)
        LabelControl39.Name = "LabelControl39"
        LabelControl39.Size = New Size(45, 13)
        LabelControl39.TabIndex = 26
        LabelControl39.Text = "Postcode"
        ' 
        ' Construction_postcode
        ' 
        Construction_postcode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Construction_postcode.Location = New Point(569, 234)
        Construction_postcode.Margin = New Padding(4)
        Construction_postcode.Name = "Construction_postcode"
        Construction_postcode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Construction_postcode.Properties.Appearance.Options.UseFont = True
        Construction_postcode.Size = New Size(84, 20)
        Construction_postcode.TabIndex = 27
        ' 
        ' GroupControlComments
        ' 
        GroupControlComments.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlComments.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlComments.AppearanceCaption.Options.UseFont = True
        GroupControlComments.Controls.Add(LabelControl8)
        GroupControlComments.Controls.Add(TextboxComments)
        GroupControlComments.Location = New Point(4, 1546)
        GroupControlComments.Margin = New Padding(4)
        GroupControlComments.Name = "GroupControlComments"
        GroupControlComments.Size = New Size(992, 79)
        GroupControlComments.TabIndex = 5
        GroupControlComments.Text = "COMMENTS ON EXISTING INSTALLATION (in the case of an addition or alteration see Regulation 644" & ".1.2)"
        ' 
        ' LabelControl8
        ' 
        LabelControl8.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl8.Appearance.Options.UseFont = True
        LabelControl8.Location = New Point(7, 26)
        LabelControl8.Margin = New Padding(4)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Size(49, 13)
        LabelControl8.TabIndex = 3
        LabelControl8.Text = "Comments"
        ' 
        ' TextboxComments
        ' 
        TextboxComments.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextboxComments.Location = New Point(144, 24)
        TextboxComments.Margin = New Padding(4)
        TextboxComments.Name = "TextboxComments"
        TextboxComments.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextboxComments.Properties.Appearance.Options.UseFont = True
        TextboxComments.Size = New Size(841, 48)
        TextboxComments.TabIndex = 2
        ' 
        ' GroupControlParticulars
        ' 
        GroupControlParticulars.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlParticulars.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlParticulars.AppearanceCaption.Options.UseFont = True
        GroupControlParticulars.Controls.Add(TextEditMainSwitchLocation)
        GroupControlParticulars.Controls.Add(LabelControlMainSwLoc)
        GroupControlParticulars.Controls.Add(ComboBoxEditMainSwitchRCDType)
        GroupControlParticulars.Controls.Add(LabelControl1)
        GroupControlParticulars.Controls.Add(ComboBoxLightning)
        GroupControlParticulars.Controls.Add(ComboBoxGas)
        GroupControlParticulars.Controls.Add(ComboBoxStractural)
        GroupControlParticulars.Controls.Add(ComboBoxOil)
        GroupControlParticulars.Controls.Add(ComboBoxWater)
        GroupControlParticulars.Controls.Add(ComboBoxBondingContinuity)
        GroupControlParticulars.Controls.Add(ComboBoxBondinigEarthContinuity)
        GroupControlParticulars.Controls.Add(Label6)
        GroupControlParticulars.Controls.Add(TextEditOtherBonding)
        GroupControlParticulars.Controls.Add(LabelControl93)
        GroupControlParticulars.Controls.Add(LabelControl92)
        GroupControlParticulars.Controls.Add(LabelControl91)
        GroupControlParticulars.Controls.Add(LabelControl90)
        GroupControlParticulars.Controls.Add(LabelControl89)
        GroupControlParticulars.Controls.Add(LabelControl88)
        GroupControlParticulars.Controls.Add(LabelControl87)
        GroupControlParticulars.Controls.Add(LabelControl86)
        GroupControlParticulars.Controls.Add(LabelControl85)
        GroupControlParticulars.Controls.Add(TextEditBondingCSA)
        GroupControlParticulars.Controls.Add(LabelControl84)
        GroupControlParticulars.Controls.Add(TextEditBondingEarthingCSA)
        GroupControlParticulars.Controls.Add(LabelControl81)
        GroupControlParticulars.Controls.Add(ComboBoxEditBondingConductorMaterial)
        GroupControlParticulars.Controls.Add(LabelControl79)
        GroupControlParticulars.Controls.Add(LabelControl80)
        GroupControlParticulars.Controls.Add(ComboBoxEditBondingEarthingConductorMaterial)
        GroupControlParticulars.Controls.Add(LabelControl78)
        GroupControlParticulars.Controls.Add(LabelControl77)
        GroupControlParticulars.Controls.Add(LabelControl76)
        GroupControlParticulars.Controls.Add(Label5)
        GroupControlParticulars.Controls.Add(Label4)
        GroupControlParticulars.Controls.Add(Label3)
        GroupControlParticulars.Controls.Add(Label2)
        GroupControlParticulars.Controls.Add(Label1)
        GroupControlParticulars.Controls.Add(MainSwitchRCDmSat1xIDn)
        GroupControlParticulars.Controls.Add(LabelControl75)
        GroupControlParticulars.Controls.Add(MainSwitchRCDmS)
        GroupControlParticulars.Controls.Add(LabelControl73)
        GroupControlParticulars.Controls.Add(ComboBoxEditMainSwitchRCDIdn)
        GroupControlParticulars.Controls.Add(LabelControl69)
        GroupControlParticulars.Controls.Add(LabelControl68)
        GroupControlParticulars.Controls.Add(ComboBoxEditSupplyConductorMaterial)
        GroupControlParticulars.Controls.Add(LabelControl66)
        GroupControlParticulars.Controls.Add(ComboBoxEditSupplyConductorCSA)
        GroupControlParticulars.Controls.Add(LabelControl65)
        GroupControlParticulars.Controls.Add(LabelControl63)
        GroupControlParticulars.Controls.Add(TextEditMainSwitchVoltage)
        GroupControlParticulars.Controls.Add(LabelControl64)
        GroupControlParticulars.Controls.Add(LabelControl61)
        GroupControlParticulars.Controls.Add(TextEditMainSwitchSetting)
        GroupControlParticulars.Controls.Add(LabelControl62)
        GroupControlParticulars.Controls.Add(LabelControl59)
        GroupControlParticulars.Controls.Add(TextEditMainSwitchRating)
        GroupControlParticulars.Controls.Add(LabelControl60)
        GroupControlParticulars.Controls.Add(LabelControl58)
        GroupControlParticulars.Controls.Add(ComboBoxEditMainSwitchPoles)
        GroupControlParticulars.Controls.Add(LabelControl57)
        GroupControlParticulars.Controls.Add(ComboBoxEditMainSwitchBSEN)
        GroupControlParticulars.Controls.Add(LabelControl56)
        GroupControlParticulars.Controls.Add(ComboBoxEditProterctiveMeasurementsForShock)
        GroupControlParticulars.Controls.Add(LabelControl55)
        GroupControlParticulars.Controls.Add(Panel4)
        GroupControlParticulars.Controls.Add(TextEditMaxDemand)
        GroupControlParticulars.Controls.Add(LabelControl48)
        GroupControlParticulars.Controls.Add(ComboBoxEditElectrodeMethidMeasurement)
        GroupControlParticulars.Controls.Add(Panel7)
        GroupControlParticulars.Controls.Add(LabelControl49)
        GroupControlParticulars.Controls.Add(LabelControl50)
        GroupControlParticulars.Controls.Add(TextEditElectrodeLocation)
        GroupControlParticulars.Controls.Add(LabelControl51)
        GroupControlParticulars.Controls.Add(TextEditElectrodeResistance)
        GroupControlParticulars.Controls.Add(LabelControl52)
        GroupControlParticulars.Controls.Add(LabelControl53)
        GroupControlParticulars.Controls.Add(LabelControl54)
        GroupControlParticulars.Controls.Add(LabelControl70)
        GroupControlParticulars.Controls.Add(ComboBoxEditElectrodeType)
        GroupControlParticulars.Location = New Point(4, 945)
        GroupControlParticulars.Margin = New Padding(4)
        GroupControlParticulars.Name = "GroupControlParticulars"
        GroupControlParticulars.Size = New Size(991, 593)
        GroupControlParticulars.TabIndex = 4
        GroupControlParticulars.Text = "PARTICULARS OF INSTALLATION REFERRED TO IN THE CERTIFICATE"
        ' 
        ' TextEditMainSwitchLocation
        ' 
        TextEditMainSwitchLocation.Location = New Point(10, 270)
        TextEditMainSwitchLocation.Margin = New Padding(4)
        TextEditMainSwitchLocation.Name = "TextEditMainSwitchLocation"
        TextEditMainSwitchLocation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchLocation.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchLocation.Size = New Size(253, 20)
        TextEditMainSwitchLocation.TabIndex = 66
        ' 
        ' LabelControlMainSwLoc
        ' 
        LabelControlMainSwLoc.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControlMainSwLoc.Appearance.Options.UseFont = True
        LabelControlMainSwLoc.Location = New Point(11, 255)
        LabelControlMainSwLoc.Margin = New Padding(4)
        LabelControlMainSwLoc.Name = "LabelControlMainSwLoc"
        LabelControlMainSwLoc.Size = New Size(41, 13)
        LabelControlMainSwLoc.TabIndex = 132
        LabelControlMainSwLoc.Text = "Location"
        ' 
        ' ComboBoxEditMainSwitchRCDType
        ' 
        ComboBoxEditMainSwitchRCDType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxEditMainSwitchRCDType.Location = New Point(844, 255)
        ComboBoxEditMainSwitchRCDType.Margin = New Padding(4)
        ComboBoxEditMainSwitchRCDType.Name = "ComboBoxEditMainSwitchRCDType"
        ComboBoxEditMainSwitchRCDType.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchRCDType.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchRCDType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchRCDType.Properties.Items.AddRange(New Object() {"AC", "A", "F", "B", "B+", "N/A"})
        ComboBoxEditMainSwitchRCDType.Size = New Size(135, 20)
        ComboBoxEditMainSwitchRCDType.TabIndex = 85
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Point(683, 258)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(50, 13)
        LabelControl1.TabIndex = 131
        LabelControl1.Text = "RCD Type"
        ' 
        ' ComboBoxLightning
        ' 
        ComboBoxLightning.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxLightning.Location = New Point(862, 502)
        ComboBoxLightning.Margin = New Padding(4)
        ComboBoxLightning.Name = "ComboBoxLightning"
        ComboBoxLightning.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxLightning.Properties.Appearance.Options.UseFont = True
        ComboBoxLightning.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxLightning.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxLightning.Size = New Size(123, 20)
        ComboBoxLightning.TabIndex = 126
        ' 
        ' ComboBoxGas
        ' 
        ComboBoxGas.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxGas.Location = New Point(862, 454)
        ComboBoxGas.Margin = New Padding(4)
        ComboBoxGas.Name = "ComboBoxGas"
        ComboBoxGas.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxGas.Properties.Appearance.Options.UseFont = True
        ComboBoxGas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxGas.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxGas.Size = New Size(123, 20)
        ComboBoxGas.TabIndex = 124
        ' 
        ' ComboBoxStractural
        ' 
        ComboBoxStractural.Location = New Point(668, 504)
        ComboBoxStractural.Margin = New Padding(4)
        ComboBoxStractural.Name = "ComboBoxStractural"
        ComboBoxStractural.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxStractural.Properties.Appearance.Options.UseFont = True
        ComboBoxStractural.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxStractural.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxStractural.Size = New Size(52, 20)
        ComboBoxStractural.TabIndex = 122
        ' 
        ' ComboBoxOil
        ' 
        ComboBoxOil.Location = New Point(668, 472)
        ComboBoxOil.Margin = New Padding(4)
        ComboBoxOil.Name = "ComboBoxOil"
        ComboBoxOil.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxOil.Properties.Appearance.Options.UseFont = True
        ComboBoxOil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxOil.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxOil.Size = New Size(52, 20)
        ComboBoxOil.TabIndex = 120
        ' 
        ' ComboBoxWater
        ' 
        ComboBoxWater.Location = New Point(668, 439)
        ComboBoxWater.Margin = New Padding(4)
        ComboBoxWater.Name = "ComboBoxWater"
        ComboBoxWater.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxWater.Properties.Appearance.Options.UseFont = True
        ComboBoxWater.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxWater.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxWater.Size = New Size(52, 20)
        ComboBoxWater.TabIndex = 118
        ' 
        ' ComboBoxBondingContinuity
        ' 
        ComboBoxBondingContinuity.Location = New Point(438, 545)
        ComboBoxBondingContinuity.Margin = New Padding(4)
        ComboBoxBondingContinuity.Name = "ComboBoxBondingContinuity"
        ComboBoxBondingContinuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxBondingContinuity.Properties.Appearance.Options.UseFont = True
        ComboBoxBondingContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxBondingContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxBondingContinuity.Size = New Size(52, 20)
        ComboBoxBondingContinuity.TabIndex = 107
        ' 
        ' ComboBoxBondinigEarthContinuity
        ' 
        ComboBoxBondinigEarthContinuity.Location = New Point(438, 454)
        ComboBoxBondinigEarthContinuity.Margin = New Padding(4)
        ComboBoxBondinigEarthContinuity.Name = "ComboBoxBondinigEarthContinuity"
        ComboBoxBondinigEarthContinuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxBondinigEarthContinuity.Properties.Appearance.Options.UseFont = True
        ComboBoxBondinigEarthContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxBondinigEarthContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM", "N/V"})
        ComboBoxBondinigEarthContinuity.Size = New Size(52, 20)
        ComboBoxBondinigEarthContinuity.TabIndex = 104
        ' 
        ' Label6
        ' 
        Label6.BorderStyle = BorderStyle.Fixed3D
        Label6.Location = New Point(508, 409)
        Label6.Margin = New Padding(4, 0, 4, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(2, 170)
        Label6.TabIndex = 130
        Label6.Text = "   "
        ' 
        ' TextEditOtherBonding
        ' 
        TextEditOtherBonding.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditOtherBonding.Location = New Point(668, 540)
        TextEditOtherBonding.Margin = New Padding(4)
        TextEditOtherBonding.Name = "TextEditOtherBonding"
        TextEditOtherBonding.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditOtherBonding.Properties.Appearance.Options.UseFont = True
        TextEditOtherBonding.Size = New Size(317, 20)
        TextEditOtherBonding.TabIndex = 129
        ' 
        ' LabelControl93
        ' 
        LabelControl93.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl93.Appearance.Options.UseFont = True
        LabelControl93.Location = New Point(520, 542)
        LabelControl93.Margin = New Padding(4)
        LabelControl93.Name = "LabelControl93"
        LabelControl93.Size = New Size(91, 13)
        LabelControl93.TabIndex = 127
        LabelControl93.Text = "To other service(s):"
        ' 
        ' LabelControl92
        ' 
        LabelControl92.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl92.Appearance.Options.UseFont = True
        LabelControl92.Location = New Point(767, 495)
        LabelControl92.Margin = New Padding(4)
        LabelControl92.Name = "LabelControl92"
        LabelControl92.Size = New Size(55, 26)
        LabelControl92.TabIndex = 125
        LabelControl92.Text = "To lightning" & vbCrLf & "protection:"
        ' 
        ' LabelControl91
        ' 
        LabelControl91.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl91.Appearance.Options.UseFont = True
        LabelControl91.Location = New Point(767, 435)
        LabelControl91.Margin = New Padding(4)
        LabelControl91.Name = "LabelControl91"
        LabelControl91.Size = New Size(49, 39)
        LabelControl91.TabIndex = 123
        LabelControl91.Text = "To gas" & vbCrLf & "installation" & vbCrLf & "pipes:"
        ' 
        ' LabelControl90
        ' 
        LabelControl90.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl90.Appearance.Options.UseFont = True
        LabelControl90.Location = New Point(519, 506)
        LabelControl90.Margin = New Padding(4)
        LabelControl90.Name = "LabelControl90"
        LabelControl90.Size = New Size(87, 13)
        LabelControl90.TabIndex = 121
        LabelControl90.Text = "To structural steel:"
        ' 
        ' LabelControl89
        ' 
        LabelControl89.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl89.Appearance.Options.UseFont = True
        LabelControl89.Location = New Point(520, 466)
        LabelControl89.Margin = New Padding(4)
        LabelControl89.Name = "LabelControl89"
        LabelControl89.Size = New Size(78, 26)
        LabelControl89.TabIndex = 119
        LabelControl89.Text = "To oil installation" & vbCrLf & "pipes:"
        ' 
        ' LabelControl88
        ' 
        LabelControl88.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl88.Appearance.Options.UseFont = True
        LabelControl88.Location = New Point(523, 427)
        LabelControl88.Margin = New Padding(4)
        LabelControl88.Name = "LabelControl88"
        LabelControl88.Size = New Size(94, 26)
        LabelControl88.TabIndex = 117
        LabelControl88.Text = "To water installation" & vbCrLf & "pipes:"
        ' 
        ' LabelControl87
        ' 
        LabelControl87.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl87.Appearance.Options.UseFont = True
        LabelControl87.Location = New Point(546, 398)
        LabelControl87.Margin = New Padding(4)
        LabelControl87.Name = "LabelControl87"
        LabelControl87.Size = New Size(191, 13)
        LabelControl87.TabIndex = 116
        LabelControl87.Text = "Bonding of extraneous-conductive parts "
        ' 
        ' LabelControl86
        ' 
        LabelControl86.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl86.Appearance.Options.UseFont = True
        LabelControl86.Location = New Point(312, 543)
        LabelControl86.Margin = New Padding(4)
        LabelControl86.Name = "LabelControl86"
        LabelControl86.Size = New Size(85, 26)
        LabelControl86.TabIndex = 114
        LabelControl86.Text = "Connection/" & vbCrLf & "continuity verified:"
        ' 
        ' LabelControl85
        ' 
        LabelControl85.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl85.Appearance.Options.UseFont = True
        LabelControl85.Location = New Point(312, 454)
        LabelControl85.Margin = New Padding(4)
        LabelControl85.Name = "LabelControl85"
        LabelControl85.Size = New Size(85, 26)
        LabelControl85.TabIndex = 112
        LabelControl85.Text = "Connection/" & vbCrLf & "continuity verified:"
        ' 
        ' TextEditBondingCSA
        ' 
        TextEditBondingCSA.Location = New Point(142, 559)
        TextEditBondingCSA.Margin = New Padding(4)
        TextEditBondingCSA.Name = "TextEditBondingCSA"
        TextEditBondingCSA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditBondingCSA.Properties.Appearance.Options.UseFont = True
        TextEditBondingCSA.Size = New Size(105, 20)
        TextEditBondingCSA.TabIndex = 106
        ' 
        ' LabelControl84
        ' 
        LabelControl84.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl84.Appearance.Options.UseFont = True
        LabelControl84.Location = New Point(15, 562)
        LabelControl84.Margin = New Padding(4)
        LabelControl84.Name = "LabelControl84"
        LabelControl84.Size = New Size(45, 13)
        LabelControl84.TabIndex = 109
        LabelControl84.Text = "csa (mm²)"
        ' 
        ' TextEditBondingEarthingCSA
        ' 
        TextEditBondingEarthingCSA.Location = New Point(142, 471)
        TextEditBondingEarthingCSA.Margin = New Padding(4)
        TextEditBondingEarthingCSA.Name = "TextEditBondingEarthingCSA"
        TextEditBondingEarthingCSA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditBondingEarthingCSA.Properties.Appearance.Options.UseFont = True
        TextEditBondingEarthingCSA.Size = New Size(105, 20)
        TextEditBondingEarthingCSA.TabIndex = 103
        ' 
        ' LabelControl81
        ' 
        LabelControl81.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl81.Appearance.Options.UseFont = True
        LabelControl81.Location = New Point(15, 474)
        LabelControl81.Margin = New Padding(4)
        LabelControl81.Name = "LabelControl81"
        LabelControl81.Size = New Size(45, 13)
        LabelControl81.TabIndex = 106
        LabelControl81.Text = "csa (mm²)"
        ' 
        ' ComboBoxEditBondingConductorMaterial
        ' 
        ComboBoxEditBondingConductorMaterial.Location = New Point(142, 535)
        ComboBoxEditBondingConductorMaterial.Margin = New Padding(4)
        ComboBoxEditBondingConductorMaterial.Name = "ComboBoxEditBondingConductorMaterial"
        ComboBoxEditBondingConductorMaterial.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditBondingConductorMaterial.Properties.Appearance.Options.UseFont = True
        ComboBoxEditBondingConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditBondingConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        ComboBoxEditBondingConductorMaterial.Size = New Size(105, 20)
        ComboBoxEditBondingConductorMaterial.TabIndex = 105
        ' 
        ' LabelControl79
        ' 
        LabelControl79.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl79.Appearance.Options.UseFont = True
        LabelControl79.Location = New Point(14, 538)
        LabelControl79.Margin = New Padding(4)
        LabelControl79.Name = "LabelControl79"
        LabelControl79.Size = New Size(88, 13)
        LabelControl79.TabIndex = 104
        LabelControl79.Text = "Conductor material"
        ' 
        ' LabelControl80
        ' 
        LabelControl80.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl80.Appearance.Options.UseFont = True
        LabelControl80.Location = New Point(12, 512)
        LabelControl80.Margin = New Padding(4)
        LabelControl80.Name = "LabelControl80"
        LabelControl80.Size = New Size(173, 13)
        LabelControl80.TabIndex = 103
        LabelControl80.Text = "Main protective bonding conductors "
        ' 
        ' ComboBoxEditBondingEarthingConductorMaterial
        ' 
        ComboBoxEditBondingEarthingConductorMaterial.Location = New Point(142, 447)
        ComboBoxEditBondingEarthingConductorMaterial.Margin = New Padding(4)
        ComboBoxEditBondingEarthingConductorMaterial.Name = "ComboBoxEditBondingEarthingConductorMaterial"
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Appearance.Options.UseFont = True
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        ComboBoxEditBondingEarthingConductorMaterial.Size = New Size(105, 20)
        ComboBoxEditBondingEarthingConductorMaterial.TabIndex = 102
        ' 
        ' LabelControl78
        ' 
        LabelControl78.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl78.Appearance.Options.UseFont = True
        LabelControl78.Location = New Point(14, 451)
        LabelControl78.Margin = New Padding(4)
        LabelControl78.Name = "LabelControl78"
        LabelControl78.Size = New Size(88, 13)
        LabelControl78.TabIndex = 101
        LabelControl78.Text = "Conductor material"
        ' 
        ' LabelControl77
        ' 
        LabelControl77.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl77.Appearance.Options.UseFont = True
        LabelControl77.Location = New Point(12, 425)
        LabelControl77.Margin = New Padding(4)
        LabelControl77.Name = "LabelControl77"
        LabelControl77.Size = New Size(90, 13)
        LabelControl77.TabIndex = 100
        LabelControl77.Text = "Earthing conductor"
        ' 
        ' LabelControl76
        ' 
        LabelControl76.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl76.Appearance.Options.UseFont = True
        LabelControl76.Location = New Point(12, 398)
        LabelControl76.Margin = New Padding(4)
        LabelControl76.Name = "LabelControl76"
        LabelControl76.Size = New Size(213, 13)
        LabelControl76.TabIndex = 99
        LabelControl76.Text = "Earthing and Protective Bonding Conductors "
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label5.BorderStyle = BorderStyle.Fixed3D
        Label5.Location = New Point(10, 388)
        Label5.Margin = New Padding(4, 0, 4, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(969, 2)
        Label5.TabIndex = 98
        Label5.Text = "   "
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label4.BorderStyle = BorderStyle.Fixed3D
        Label4.Location = New Point(7, 225)
        Label4.Margin = New Padding(4, 0, 4, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(972, 2)
        Label4.TabIndex = 97
        Label4.Text = "   "
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.BorderStyle = BorderStyle.Fixed3D
        Label3.Location = New Point(7, 164)
        Label3.Margin = New Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(972, 2)
        Label3.TabIndex = 96
        Label3.Text = "   "
        ' 
        ' Label2
        ' 
        Label2.BorderStyle = BorderStyle.Fixed3D
        Label2.Location = New Point(670, 245)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(3, 123)
        Label2.TabIndex = 95
        Label2.Text = "   "
        ' 
        ' Label1
        ' 
        Label1.BorderStyle = BorderStyle.Fixed3D
        Label1.Font = New Font("Tahoma", 10F)
        Label1.Location = New Point(162, 34)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(3, 123)
        Label1.TabIndex = 94
        Label1.Text = "   "
        ' 
        ' MainSwitchRCDmSat1xIDn
        ' 
        MainSwitchRCDmSat1xIDn.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MainSwitchRCDmSat1xIDn.Location = New Point(844, 351)
        MainSwitchRCDmSat1xIDn.Margin = New Padding(4)
        MainSwitchRCDmSat1xIDn.Name = "MainSwitchRCDmSat1xIDn"
        MainSwitchRCDmSat1xIDn.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        MainSwitchRCDmSat1xIDn.Properties.Appearance.Options.UseFont = True
        MainSwitchRCDmSat1xIDn.Size = New Size(135, 20)
        MainSwitchRCDmSat1xIDn.TabIndex = 93
        ' 
        ' LabelControl75
        ' 
        LabelControl75.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl75.Appearance.Options.UseFont = True
        LabelControl75.Location = New Point(683, 354)
        LabelControl75.Margin = New Padding(4)
        LabelControl75.Name = "LabelControl75"
        LabelControl75.Size = New Size(138, 13)
        LabelControl75.TabIndex = 91
        LabelControl75.Text = "Measured operating time (ms)"
        ' 
        ' MainSwitchRCDmS
        ' 
        MainSwitchRCDmS.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MainSwitchRCDmS.Location = New Point(844, 319)
        MainSwitchRCDmS.Margin = New Padding(4)
        MainSwitchRCDmS.Name = "MainSwitchRCDmS"
        MainSwitchRCDmS.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        MainSwitchRCDmS.Properties.Appearance.Options.UseFont = True
        MainSwitchRCDmS.Size = New Size(135, 20)
        MainSwitchRCDmS.TabIndex = 90
        ' 
        ' LabelControl73
        ' 
        LabelControl73.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl73.Appearance.Options.UseFont = True
        LabelControl73.Location = New Point(683, 322)
        LabelControl73.Margin = New Padding(4)
        LabelControl73.Name = "LabelControl73"
        LabelControl73.Size = New Size(101, 13)
        LabelControl73.TabIndex = 87
        LabelControl73.Text = "Rated time delay (ms)"
        ' 
        ' ComboBoxEditMainSwitchRCDIdn
        ' 
        ComboBoxEditMainSwitchRCDIdn.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxEditMainSwitchRCDIdn.Location = New Point(844, 285)
        ComboBoxEditMainSwitchRCDIdn.Margin = New Padding(4)
        ComboBoxEditMainSwitchRCDIdn.Name = "ComboBoxEditMainSwitchRCDIdn"
        ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchRCDIdn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchRCDIdn.Properties.Items.AddRange(New Object() {"10", "30", "100", "300", "500", "1000", "3000", "5000", "10000", "N/A"})
        ComboBoxEditMainSwitchRCDIdn.Size = New Size(135, 20)
        ComboBoxEditMainSwitchRCDIdn.TabIndex = 86
        ' 
        ' LabelControl69
        ' 
        LabelControl69.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl69.Appearance.Options.UseFont = True
        LabelControl69.Location = New Point(683, 283)
        LabelControl69.Margin = New Padding(4)
        LabelControl69.Name = "LabelControl69"
        LabelControl69.Size = New Size(75, 26)
        LabelControl69.TabIndex = 84
        LabelControl69.Text = "Rated residual" & vbCrLf & "current l∆n (mA)" & vbCrLf
        ' 
        ' LabelControl68
        ' 
        LabelControl68.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl68.Appearance.Options.UseFont = True
        LabelControl68.Location = New Point(683, 236)
        LabelControl68.Margin = New Padding(4)
        LabelControl68.Name = "LabelControl68"
        LabelControl68.Size = New Size(90, 13)
        LabelControl68.TabIndex = 83
        LabelControl68.Text = "If RCD main switch"
        ' 
        ' ComboBoxEditSupplyConductorMaterial
        ' 
        ComboBoxEditSupplyConductorMaterial.Location = New Point(580, 283)
        ComboBoxEditSupplyConductorMaterial.Margin = New Padding(4)
        ComboBoxEditSupplyConductorMaterial.Name = "ComboBoxEditSupplyConductorMaterial"
        ComboBoxEditSupplyConductorMaterial.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditSupplyConductorMaterial.Properties.Appearance.Options.UseFont = True
        ComboBoxEditSupplyConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditSupplyConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        ComboBoxEditSupplyConductorMaterial.Size = New Size(83, 20)
        ComboBoxEditSupplyConductorMaterial.TabIndex = 83
        ' 
        ' LabelControl66
        ' 
        LabelControl66.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl66.Appearance.Options.UseFont = True
        LabelControl66.Location = New Point(519, 333)
        LabelControl66.Margin = New Padding(4)
        LabelControl66.Name = "LabelControl66"
        LabelControl66.Size = New Size(53, 39)
        LabelControl66.TabIndex = 80
        LabelControl66.Text = "Supply" & vbCrLf & "conductors" & vbCrLf & "csa (mm²)"
        ' 
        ' ComboBoxEditSupplyConductorCSA
        ' 
        ComboBoxEditSupplyConductorCSA.Location = New Point(580, 344)
        ComboBoxEditSupplyConductorCSA.Margin = New Padding(4)
        ComboBoxEditSupplyConductorCSA.Name = "ComboBoxEditSupplyConductorCSA"
        ComboBoxEditSupplyConductorCSA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditSupplyConductorCSA.Properties.Appearance.Options.UseFont = True
        ComboBoxEditSupplyConductorCSA.Size = New Size(83, 20)
        ComboBoxEditSupplyConductorCSA.TabIndex = 84
        ' 
        ' LabelControl65
        ' 
        LabelControl65.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl65.Appearance.Options.UseFont = True
        LabelControl65.Location = New Point(519, 273)
        LabelControl65.Margin = New Padding(4)
        LabelControl65.Name = "LabelControl65"
        LabelControl65.Size = New Size(53, 39)
        LabelControl65.TabIndex = 78
        LabelControl65.Text = "Supply" & vbCrLf & "conductors" & vbCrLf & "material"
        ' 
        ' LabelControl63
        ' 
        LabelControl63.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl63.Appearance.Options.UseFont = True
        LabelControl63.Location = New Point(460, 365)
        LabelControl63.Margin = New Padding(4)
        LabelControl63.Name = "LabelControl63"
        LabelControl63.Size = New Size(7, 13)
        LabelControl63.TabIndex = 77
        LabelControl63.Text = "V"
        ' 
        ' TextEditMainSwitchVoltage
        ' 
        TextEditMainSwitchVoltage.Location = New Point(388, 364)
        TextEditMainSwitchVoltage.Margin = New Padding(4)
        TextEditMainSwitchVoltage.Name = "TextEditMainSwitchVoltage"
        TextEditMainSwitchVoltage.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchVoltage.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchVoltage.Size = New Size(64, 20)
        TextEditMainSwitchVoltage.TabIndex = 76
        ' 
        ' LabelControl64
        ' 
        LabelControl64.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl64.Appearance.Options.UseFont = True
        LabelControl64.Location = New Point(287, 364)
        LabelControl64.Margin = New Padding(4)
        LabelControl64.Name = "LabelControl64"
        LabelControl64.Size = New Size(65, 13)
        LabelControl64.TabIndex = 75
        LabelControl64.Text = "Voltage rating"
        ' 
        ' LabelControl61
        ' 
        LabelControl61.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl61.Appearance.Options.UseFont = True
        LabelControl61.Location = New Point(460, 327)
        LabelControl61.Margin = New Padding(4)
        LabelControl61.Name = "LabelControl61"
        LabelControl61.Size = New Size(7, 13)
        LabelControl61.TabIndex = 74
        LabelControl61.Text = "A"
        ' 
        ' TextEditMainSwitchSetting
        ' 
        TextEditMainSwitchSetting.Location = New Point(388, 326)
        TextEditMainSwitchSetting.Margin = New Padding(4)
        TextEditMainSwitchSetting.Name = "TextEditMainSwitchSetting"
        TextEditMainSwitchSetting.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchSetting.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchSetting.Size = New Size(64, 20)
        TextEditMainSwitchSetting.TabIndex = 73
        ' 
        ' LabelControl62
        ' 
        LabelControl62.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl62.Appearance.Options.UseFont = True
        LabelControl62.Location = New Point(287, 319)
        LabelControl62.Margin = New Padding(4)
        LabelControl62.Name = "LabelControl62"
        LabelControl62.Size = New Size(89, 26)
        LabelControl62.TabIndex = 72
        LabelControl62.Text = "Fuse/device rating" & vbCrLf & "or setting"
        ' 
        ' LabelControl59
        ' 
        LabelControl59.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl59.Appearance.Options.UseFont = True
        LabelControl59.Location = New Point(460, 289)
        LabelControl59.Margin = New Padding(4)
        LabelControl59.Name = "LabelControl59"
        LabelControl59.Size = New Size(7, 13)
        LabelControl59.TabIndex = 71
        LabelControl59.Text = "A"
        ' 
        ' TextEditMainSwitchRating
        ' 
        TextEditMainSwitchRating.Location = New Point(388, 288)
        TextEditMainSwitchRating.Margin = New Padding(4)
        TextEditMainSwitchRating.Name = "TextEditMainSwitchRating"
        TextEditMainSwitchRating.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchRating.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchRating.Size = New Size(64, 20)
        TextEditMainSwitchRating.TabIndex = 70
        ' 
        ' LabelControl60
        ' 
        LabelControl60.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl60.Appearance.Options.UseFont = True
        LabelControl60.Location = New Point(289, 291)
        LabelControl60.Margin = New Padding(4)
        LabelControl60.Name = "LabelControl60"
        LabelControl60.Size = New Size(63, 13)
        LabelControl60.TabIndex = 69
        LabelControl60.Text = "Current rating"
        ' 
        ' LabelControl58
        ' 
        LabelControl58.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl58.Appearance.Options.UseFont = True
        LabelControl58.Location = New Point(11, 345)
        LabelControl58.Margin = New Padding(4)
        LabelControl58.Name = "LabelControl58"
        LabelControl58.Size = New Size(77, 13)
        LabelControl58.TabIndex = 67
        LabelControl58.Text = "Number of poles"
        ' 
        ' ComboBoxEditMainSwitchPoles
        ' 
        ComboBoxEditMainSwitchPoles.Location = New Point(10, 364)
        ComboBoxEditMainSwitchPoles.Margin = New Padding(4)
        ComboBoxEditMainSwitchPoles.Name = "ComboBoxEditMainSwitchPoles"
        ComboBoxEditMainSwitchPoles.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchPoles.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchPoles.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchPoles.Properties.Items.AddRange(New Object() {"1", "2", "3", "4"})
        ComboBoxEditMainSwitchPoles.Size = New Size(159, 20)
        ComboBoxEditMainSwitchPoles.TabIndex = 68
        ' 
        ' LabelControl57
        ' 
        LabelControl57.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl57.Appearance.Options.UseFont = True
        LabelControl57.Location = New Point(11, 298)
        LabelControl57.Margin = New Padding(4)
        LabelControl57.Name = "LabelControl57"
        LabelControl57.Size = New Size(62, 13)
        LabelControl57.TabIndex = 65
        LabelControl57.Text = "Type BS(EN)"
        ' 
        ' ComboBoxEditMainSwitchBSEN
        ' 
        ComboBoxEditMainSwitchBSEN.Location = New Point(11, 317)
        ComboBoxEditMainSwitchBSEN.Margin = New Padding(4)
        ComboBoxEditMainSwitchBSEN.Name = "ComboBoxEditMainSwitchBSEN"
        ComboBoxEditMainSwitchBSEN.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchBSEN.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchBSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchBSEN.Size = New Size(156, 20)
        ComboBoxEditMainSwitchBSEN.TabIndex = 66
        ' 
        ' LabelControl56
        ' 
        LabelControl56.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl56.Appearance.Options.UseFont = True
        LabelControl56.Location = New Point(14, 234)
        LabelControl56.Margin = New Padding(4)
        LabelControl56.Name = "LabelControl56"
        LabelControl56.Size = New Size(244, 13)
        LabelControl56.TabIndex = 64
        LabelControl56.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        ' 
        ' ComboBoxEditProterctiveMeasurementsForShock
        ' 
        ComboBoxEditProterctiveMeasurementsForShock.Location = New Point(409, 194)
        ComboBoxEditProterctiveMeasurementsForShock.Margin = New Padding(4)
        ComboBoxEditProterctiveMeasurementsForShock.Name = "ComboBoxEditProterctiveMeasurementsForShock"
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Options.UseFont = True
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Items.AddRange(New Object() {"ADS (Automatic Disconnection of Supply)", "Use of class ll equipment", "Non-conducting location", "Earth free local bonding", "Electrical Separation", "N/A"})
        ComboBoxEditProterctiveMeasurementsForShock.Size = New Size(325, 20)
        ComboBoxEditProterctiveMeasurementsForShock.TabIndex = 8
        ' 
        ' LabelControl55
        ' 
        LabelControl55.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl55.Appearance.Options.UseFont = True
        LabelControl55.Location = New Point(409, 170)
        LabelControl55.Margin = New Padding(4)
        LabelControl55.Name = "LabelControl55"
        LabelControl55.Size = New Size(208, 13)
        LabelControl55.TabIndex = 62
        LabelControl55.Text = "Protective measure(s) against electric shock"
        ' 
        ' Panel4
        ' 
        Panel4.BackColor = Color.White
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Controls.Add(RadioButtonMaxDemandInKVA)
        Panel4.Controls.Add(RadioButtonMaxDemandInAmperes)
        Panel4.Font = New Font("Tahoma", 10F)
        Panel4.Location = New Point(153, 197)
        Panel4.Margin = New Padding(4)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(148, 25)
        Panel4.TabIndex = 7
        ' 
        ' RadioButtonMaxDemandInKVA
        ' 
        RadioButtonMaxDemandInKVA.AutoSize = True
        RadioButtonMaxDemandInKVA.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonMaxDemandInKVA.Location = New Point(4, 1)
        RadioButtonMaxDemandInKVA.Margin = New Padding(4)
        RadioButtonMaxDemandInKVA.Name = "RadioButtonMaxDemandInKVA"
        RadioButtonMaxDemandInKVA.Size = New Size(45, 17)
        RadioButtonMaxDemandInKVA.TabIndex = 18
        RadioButtonMaxDemandInKVA.TabStop = True
        RadioButtonMaxDemandInKVA.Text = "kVA"
        RadioButtonMaxDemandInKVA.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonMaxDemandInAmperes
        ' 
        RadioButtonMaxDemandInAmperes.AutoSize = True
        RadioButtonMaxDemandInAmperes.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonMaxDemandInAmperes.Location = New Point(62, 1)
        RadioButtonMaxDemandInAmperes.Margin = New Padding(4)
        RadioButtonMaxDemandInAmperes.Name = "RadioButtonMaxDemandInAmperes"
        RadioButtonMaxDemandInAmperes.Size = New Size(66, 17)
        RadioButtonMaxDemandInAmperes.TabIndex = 20
        RadioButtonMaxDemandInAmperes.TabStop = True
        RadioButtonMaxDemandInAmperes.Text = "Amperes"
        RadioButtonMaxDemandInAmperes.UseVisualStyleBackColor = True
        ' 
        ' TextEditMaxDemand
        ' 
        TextEditMaxDemand.Location = New Point(14, 198)
        TextEditMaxDemand.Margin = New Padding(4)
        TextEditMaxDemand.Name = "TextEditMaxDemand"
        TextEditMaxDemand.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMaxDemand.Properties.Appearance.Options.UseFont = True
        TextEditMaxDemand.Size = New Size(112, 20)
        TextEditMaxDemand.TabIndex = 6
        ' 
        ' LabelControl48
        ' 
        LabelControl48.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl48.Appearance.Options.UseFont = True
        LabelControl48.Location = New Point(14, 173)
        LabelControl48.Margin = New Padding(4)
        LabelControl48.Name = "LabelControl48"
        LabelControl48.Size = New Size(87, 13)
        LabelControl48.TabIndex = 59
        LabelControl48.Text = "Maximum Demand"
        ' 
        ' ComboBoxEditElectrodeMethidMeasurement
        ' 
        ComboBoxEditElectrodeMethidMeasurement.Location = New Point(348, 137)
        ComboBoxEditElectrodeMethidMeasurement.Margin = New Padding(4)
        ComboBoxEditElectrodeMethidMeasurement.Name = "ComboBoxEditElectrodeMethidMeasurement"
        ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Options.UseFont = True
        ComboBoxEditElectrodeMethidMeasurement.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditElectrodeMethidMeasurement.Properties.Items.AddRange(New Object() {"Test Method 1 (3 wire)", "Test Method 1 (4 wire)", "Test Method 2 (Loop Tester)", "Simplified Method", "LIM", "N/A"})
        ComboBoxEditElectrodeMethidMeasurement.Size = New Size(386, 20)
        ComboBoxEditElectrodeMethidMeasurement.TabIndex = 4
        ' 
        ' Panel7
        ' 
        Panel7.BackColor = Color.White
        Panel7.BorderStyle = BorderStyle.FixedSingle
        Panel7.Controls.Add(RadioButtonMeansOfEarthingDistributor)
        Panel7.Controls.Add(RadioButtonMeansOfEarthingElectrode)
        Panel7.Font = New Font("Tahoma", 10F)
        Panel7.Location = New Point(7, 57)
        Panel7.Margin = New Padding(4)
        Panel7.Name = "Panel7"
        Panel7.Size = New Size(139, 98)
        Panel7.TabIndex = 5
        ' 
        ' RadioButtonMeansOfEarthingDistributor
        ' 
        RadioButtonMeansOfEarthingDistributor.AutoSize = True
        RadioButtonMeansOfEarthingDistributor.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonMeansOfEarthingDistributor.Location = New Point(4, 9)
        RadioButtonMeansOfEarthingDistributor.Margin = New Padding(4)
        RadioButtonMeansOfEarthingDistributor.Name = "RadioButtonMeansOfEarthingDistributor"
        RadioButtonMeansOfEarthingDistributor.Size = New Size(79, 30)
        RadioButtonMeansOfEarthingDistributor.TabIndex = 18
        RadioButtonMeansOfEarthingDistributor.TabStop = True
        RadioButtonMeansOfEarthingDistributor.Text = "Distributor's" & vbCrLf & "facility"
        RadioButtonMeansOfEarthingDistributor.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonMeansOfEarthingElectrode
        ' 
        RadioButtonMeansOfEarthingElectrode.AutoSize = True
        RadioButtonMeansOfEarthingElectrode.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonMeansOfEarthingElectrode.Location = New Point(7, 53)
        RadioButtonMeansOfEarthingElectrode.Margin = New Padding(4)
        RadioButtonMeansOfEarthingElectrode.Name = "RadioButtonMeansOfEarthingElectrode"
        RadioButtonMeansOfEarthingElectrode.Size = New Size(96, 30)
        RadioButtonMeansOfEarthingElectrode.TabIndex = 20
        RadioButtonMeansOfEarthingElectrode.TabStop = True
        RadioButtonMeansOfEarthingElectrode.Text = "Installation" & vbCrLf & "earth electrode"
        RadioButtonMeansOfEarthingElectrode.UseVisualStyleBackColor = True
        ' 
        ' LabelControl49
        ' 
        LabelControl49.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl49.Appearance.Options.UseFont = True
        LabelControl49.Location = New Point(169, 135)
        LabelControl49.Margin = New Padding(4)
        LabelControl49.Name = "LabelControl49"
        LabelControl49.Size = New Size(114, 13)
        LabelControl49.TabIndex = 54
        LabelControl49.Text = "Method of measurement"
        ' 
        ' LabelControl50
        ' 
        LabelControl50.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl50.Appearance.Options.UseFont = True
        LabelControl50.Location = New Point(419, 79)
        LabelControl50.Margin = New Padding(4)
        LabelControl50.Name = "LabelControl50"
        LabelControl50.Size = New Size(9, 13)
        LabelControl50.TabIndex = 53
        LabelControl50.Text = "Ω"
        ' 
        ' TextEditElectrodeLocation
        ' 
        TextEditElectrodeLocation.Location = New Point(348, 109)
        TextEditElectrodeLocation.Margin = New Padding(4)
        TextEditElectrodeLocation.Name = "TextEditElectrodeLocation"
        TextEditElectrodeLocation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditElectrodeLocation.Properties.Appearance.Options.UseFont = True
        TextEditElectrodeLocation.Size = New Size(386, 20)
        TextEditElectrodeLocation.TabIndex = 3
        ' 
        ' LabelControl51
        ' 
        LabelControl51.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl51.Appearance.Options.UseFont = True
        LabelControl51.Location = New Point(169, 107)
        LabelControl51.Margin = New Padding(4)
        LabelControl51.Name = "LabelControl51"
        LabelControl51.Size = New Size(41, 13)
        LabelControl51.TabIndex = 51
        LabelControl51.Text = "Location"
        ' 
        ' TextEditElectrodeResistance
        ' 
        TextEditElectrodeResistance.Location = New Point(348, 79)
        TextEditElectrodeResistance.Margin = New Padding(4)
        TextEditElectrodeResistance.Name = "TextEditElectrodeResistance"
        TextEditElectrodeResistance.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditElectrodeResistance.Properties.Appearance.Options.UseFont = True
        TextEditElectrodeResistance.Size = New Size(63, 20)
        TextEditElectrodeResistance.TabIndex = 2
        ' 
        ' LabelControl52
        ' 
        LabelControl52.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl52.Appearance.Options.UseFont = True
        LabelControl52.Location = New Point(170, 79)
        LabelControl52.Margin = New Padding(4)
        LabelControl52.Name = "LabelControl52"
        LabelControl52.Size = New Size(93, 13)
        LabelControl52.TabIndex = 49
        LabelControl52.Text = "Resistance to Earth"
        ' 
        ' LabelControl53
        ' 
        LabelControl53.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl53.Appearance.Options.UseFont = True
        LabelControl53.Location = New Point(171, 52)
        LabelControl53.Margin = New Padding(4)
        LabelControl53.Name = "LabelControl53"
        LabelControl53.Size = New Size(24, 13)
        LabelControl53.TabIndex = 47
        LabelControl53.Text = "Type"
        ' 
        ' LabelControl54
        ' 
        LabelControl54.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl54.Appearance.Options.UseFont = True
        LabelControl54.Location = New Point(263, 24)
        LabelControl54.Margin = New Padding(4)
        LabelControl54.Name = "LabelControl54"
        LabelControl54.Size = New Size(262, 13)
        LabelControl54.TabIndex = 46
        LabelControl54.Text = "Details of Installation Earth Electrode (where applicable)"
        ' 
        ' LabelControl70
        ' 
        LabelControl70.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl70.Appearance.Options.UseFont = True
        LabelControl70.Location = New Point(7, 28)
        LabelControl70.Margin = New Padding(4)
        LabelControl70.Name = "LabelControl70"
        LabelControl70.Size = New Size(89, 13)
        LabelControl70.TabIndex = 1
        LabelControl70.Text = " Means of Earthing"
        ' 
        ' ComboBoxEditElectrodeType
        ' 
        ComboBoxEditElectrodeType.Location = New Point(348, 52)
        ComboBoxEditElectrodeType.Margin = New Padding(4)
        ComboBoxEditElectrodeType.Name = "ComboBoxEditElectrodeType"
        ComboBoxEditElectrodeType.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditElectrodeType.Properties.Appearance.Options.UseFont = True
        ComboBoxEditElectrodeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditElectrodeType.Properties.Items.AddRange(New Object() {"Earth Rod", "Earth Mat", "Copper Plate", "Building Structure", "Tape", "LIM", "N/A"})
        ComboBoxEditElectrodeType.Size = New Size(165, 20)
        ComboBoxEditElectrodeType.TabIndex = 1
        ' 
        ' ExtraSupplySettings1
        ' 
        ExtraSupplySettings1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ExtraSupplySettings1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ExtraSupplySettings1.Location = New Point(3, 572)
        ExtraSupplySettings1.Name = "ExtraSupplySettings1"
        ExtraSupplySettings1.Size = New Size(992, 358)
        ExtraSupplySettings1.TabIndex = 1
        ' 
        ' ElectricalInstalltionCertifiacatePage2_22
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(ExtraSupplySettings1)
        Controls.Add(GroupControlParticulars)
        Controls.Add(GroupControlComments)
        Controls.Add(GroupControlDesign)
        Margin = New Padding(4)
        MinimumSize = New Size(1000, 1631)
        Name = "ElectricalInstalltionCertifiacatePage2_22"
        Size = New Size(1000, 1631)
        CType(GroupControlDesign, ComponentModel.ISupportInitialize).EndInit()
        GroupControlDesign.ResumeLayout(False)
        GroupControlDesign.PerformLayout()
        CType(Design_1_Tel.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_1_Reg.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_1_PostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_1_Address.Properties, ComponentModel.ISupportInitialize).EndInit()
        PanelDesign.ResumeLayout(False)
        PanelDesign.PerformLayout()
        CType(Inspection_tel.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_2_Address.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspection_reg.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspection_postcode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_2_PostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_2_Reg.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspection.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspection_address.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_2_Tel.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Construction_address.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Construction_tel.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Construction.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Construction_reg.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Construction_postcode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlComments, ComponentModel.ISupportInitialize).EndInit()
        GroupControlComments.ResumeLayout(False)
        GroupControlComments.PerformLayout()
        CType(TextboxComments.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlParticulars, ComponentModel.ISupportInitialize).EndInit()
        GroupControlParticulars.ResumeLayout(False)
        GroupControlParticulars.PerformLayout()
        CType(TextEditMainSwitchLocation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchRCDType.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxLightning.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxGas.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxStractural.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxOil.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxWater.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxBondingContinuity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxBondinigEarthContinuity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditOtherBonding.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditBondingCSA.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditBondingEarthingCSA.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditBondingConductorMaterial.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditBondingEarthingConductorMaterial.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MainSwitchRCDmSat1xIDn.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MainSwitchRCDmS.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchRCDIdn.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditSupplyConductorMaterial.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditSupplyConductorCSA.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchVoltage.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchSetting.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchRating.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchPoles.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchBSEN.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditProterctiveMeasurementsForShock.Properties, ComponentModel.ISupportInitialize).EndInit()
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        CType(TextEditMaxDemand.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditElectrodeMethidMeasurement.Properties, ComponentModel.ISupportInitialize).EndInit()
        Panel7.ResumeLayout(False)
        Panel7.PerformLayout()
        CType(TextEditElectrodeLocation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditElectrodeResistance.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditElectrodeType.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

End Class
