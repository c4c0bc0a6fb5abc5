Partial Class EICR_Page3_26
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Inspection_tel = New DevExpress.XtraEditors.TextEdit()
        LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Inspection_reg = New DevExpress.XtraEditors.TextEdit()
        LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Inspection_postcode = New DevExpress.XtraEditors.TextEdit()
        LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        J_Tel = New DevExpress.XtraEditors.TextEdit()
        LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        J_Reg = New DevExpress.XtraEditors.TextEdit()
        LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        J_PostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        J_TradingTitle = New DevExpress.XtraEditors.TextEdit()
        J_Address = New DevExpress.XtraEditors.MemoEdit()
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        TextEditRCDkA = New DevExpress.XtraEditors.TextEdit()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        TextEditMainSwitchLocation = New DevExpress.XtraEditors.TextEdit()
        LabelMainSwLoc = New DevExpress.XtraEditors.LabelControl()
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
        PanelMaxDemand = New Panel()
        LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        TextEditMaxDemand = New DevExpress.XtraEditors.TextEdit()
        Panel4 = New Panel()
        RadioButtonMaxDemandInKVA = New RadioButton()
        RadioButtonMaxDemandInAmperes = New RadioButton()
        LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditProterctiveMeasurementsForShock = New DevExpress.XtraEditors.ComboBoxEdit()
        Label3 = New Label()
        ExtraSupplySettings1 = New ExtraSupplySettings_26()
        GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        I_NextInspectionReason = New DevExpress.XtraEditors.MemoEdit()
        LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        TextEditNextInspectionWhen = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl4.SuspendLayout()
        CType(Inspection_tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspection_reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspection_postcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(J_Tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(J_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(J_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(J_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(TextEditRCDkA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchRCDType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxLightning.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxGas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxStractural.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxOil.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxWater.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxBondingContinuity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxBondinigEarthContinuity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditOtherBonding.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditBondingCSA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditBondingEarthingCSA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditBondingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditBondingEarthingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(MainSwitchRCDmSat1xIDn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(MainSwitchRCDmS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchRCDIdn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditSupplyConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditSupplyConductorCSA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchVoltage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchSetting.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditMainSwitchRating.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchPoles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditMainSwitchBSEN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditElectrodeMethidMeasurement.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel7.SuspendLayout()
        CType(TextEditElectrodeLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditElectrodeResistance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditElectrodeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelMaxDemand.SuspendLayout()
        CType(TextEditMaxDemand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel4.SuspendLayout()
        CType(ComboBoxEditProterctiveMeasurementsForShock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl2.SuspendLayout()
        CType(I_NextInspectionReason.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditNextInspectionWhen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl4
        ' 
        GroupControl4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl4.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControl4.AppearanceCaption.Options.UseFont = True
        GroupControl4.Controls.Add(SimpleButtonEnginner1)
        GroupControl4.Controls.Add(Inspection_tel)
        GroupControl4.Controls.Add(LabelControl43)
        GroupControl4.Controls.Add(Inspection_reg)
        GroupControl4.Controls.Add(LabelControl44)
        GroupControl4.Controls.Add(Inspection_postcode)
        GroupControl4.Controls.Add(LabelControl45)
        GroupControl4.Controls.Add(J_Tel)
        GroupControl4.Controls.Add(LabelControl37)
        GroupControl4.Controls.Add(J_Reg)
        GroupControl4.Controls.Add(LabelControl38)
        GroupControl4.Controls.Add(J_PostCode)
        GroupControl4.Controls.Add(LabelControl39)
        GroupControl4.Controls.Add(LabelControl40)
        GroupControl4.Controls.Add(LabelControl41)
        GroupControl4.Controls.Add(J_TradingTitle)
        GroupControl4.Controls.Add(J_Address)
        GroupControl4.Location = New Point(6, 188)
        GroupControl4.Margin = New Padding(4)
        GroupControl4.Name = "GroupControl4"
        GroupControl4.Size = New Size(990, 151)
        GroupControl4.TabIndex = 2
        GroupControl4.Text = "SECTION J. DETAILS OF THE ELECTRICAL CONTRACTOR"
        ' 
        ' SimpleButtonEnginner1
        ' 
        SimpleButtonEnginner1.Location = New Point(98, 26)
        SimpleButtonEnginner1.Margin = New Padding(4)
        SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        SimpleButtonEnginner1.Size = New Size(35, 28)
        SimpleButtonEnginner1.TabIndex = 43
        SimpleButtonEnginner1.TabStop = False
        SimpleButtonEnginner1.Text = "..."
        ' 
        ' Inspection_tel
        ' 
        Inspection_tel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspection_tel.Location = New Point(811, 521)
        Inspection_tel.Margin = New Padding(4)
        Inspection_tel.Name = "Inspection_tel"
        Inspection_tel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Inspection_tel.Properties.Appearance.Options.UseFont = True
        Inspection_tel.Size = New Size(172, 22)
        Inspection_tel.TabIndex = 42
        ' 
        ' LabelControl43
        ' 
        LabelControl43.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl43.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl43.Appearance.Options.UseFont = True
        LabelControl43.Location = New Point(672, 524)
        LabelControl43.Margin = New Padding(4)
        LabelControl43.Name = "LabelControl43"
        LabelControl43.Size = New Size(117, 16)
        LabelControl43.TabIndex = 41
        LabelControl43.Text = "Telephone Number"
        ' 
        ' Inspection_reg
        ' 
        Inspection_reg.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspection_reg.Location = New Point(811, 466)
        Inspection_reg.Margin = New Padding(4)
        Inspection_reg.Name = "Inspection_reg"
        Inspection_reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Inspection_reg.Properties.Appearance.Options.UseFont = True
        Inspection_reg.Size = New Size(172, 22)
        Inspection_reg.TabIndex = 40
        ' 
        ' LabelControl44
        ' 
        LabelControl44.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl44.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl44.Appearance.Options.UseFont = True
        LabelControl44.Location = New Point(672, 466)
        LabelControl44.Margin = New Padding(4)
        LabelControl44.Name = "LabelControl44"
        LabelControl44.Size = New Size(123, 32)
        LabelControl44.TabIndex = 39
        LabelControl44.Text = "Registration Number" & vbCrLf & "(if applicable)"
        ' 
        ' Inspection_postcode
        ' 
        Inspection_postcode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspection_postcode.Location = New Point(572, 521)
        Inspection_postcode.Margin = New Padding(4)
        Inspection_postcode.Name = "Inspection_postcode"
        Inspection_postcode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Inspection_postcode.Properties.Appearance.Options.UseFont = True
        Inspection_postcode.Size = New Size(84, 22)
        Inspection_postcode.TabIndex = 38
        ' 
        ' LabelControl45
        ' 
        LabelControl45.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl45.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl45.Appearance.Options.UseFont = True
        LabelControl45.Location = New Point(506, 524)
        LabelControl45.Margin = New Padding(4)
        LabelControl45.Name = "LabelControl45"
        LabelControl45.Size = New Size(58, 16)
        LabelControl45.TabIndex = 37
        LabelControl45.Text = "Postcode"
        ' 
        ' J_Tel
        ' 
        J_Tel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        J_Tel.Location = New Point(748, 89)
        J_Tel.Margin = New Padding(4)
        J_Tel.Name = "J_Tel"
        J_Tel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        J_Tel.Properties.Appearance.Options.UseFont = True
        J_Tel.Size = New Size(225, 20)
        J_Tel.TabIndex = 31
        ' 
        ' LabelControl37
        ' 
        LabelControl37.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl37.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl37.Appearance.Options.UseFont = True
        LabelControl37.Location = New Point(617, 92)
        LabelControl37.Margin = New Padding(4)
        LabelControl37.Name = "LabelControl37"
        LabelControl37.Size = New Size(91, 13)
        LabelControl37.TabIndex = 30
        LabelControl37.Text = "Telephone Number"
        ' 
        ' J_Reg
        ' 
        J_Reg.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        J_Reg.Location = New Point(748, 59)
        J_Reg.Margin = New Padding(4)
        J_Reg.Name = "J_Reg"
        J_Reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        J_Reg.Properties.Appearance.Options.UseFont = True
        J_Reg.Size = New Size(225, 20)
        J_Reg.TabIndex = 29
        ' 
        ' LabelControl38
        ' 
        LabelControl38.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl38.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl38.Appearance.Options.UseFont = True
        LabelControl38.Location = New Point(617, 62)
        LabelControl38.Margin = New Padding(4)
        LabelControl38.Name = "LabelControl38"
        LabelControl38.Size = New Size(96, 13)
        LabelControl38.TabIndex = 28
        LabelControl38.Text = "Registration Number"
        ' 
        ' J_PostCode
        ' 
        J_PostCode.Location = New Point(139, 122)
        J_PostCode.Margin = New Padding(4)
        J_PostCode.Name = "J_PostCode"
        J_PostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        J_PostCode.Properties.Appearance.Options.UseFont = True
        J_PostCode.Size = New Size(164, 20)
        J_PostCode.TabIndex = 27
        ' 
        ' LabelControl39
        ' 
        LabelControl39.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl39.Appearance.Options.UseFont = True
        LabelControl39.Location = New Point(6, 122)
        LabelControl39.Margin = New Padding(4)
        LabelControl39.Name = "LabelControl39"
        LabelControl39.Size = New Size(45, 13)
        LabelControl39.TabIndex = 26
        LabelControl39.Text = "Postcode"
        ' 
        ' LabelControl40
        ' 
        LabelControl40.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl40.Appearance.Options.UseFont = True
        LabelControl40.Location = New Point(6, 59)
        LabelControl40.Margin = New Padding(4)
        LabelControl40.Name = "LabelControl40"
        LabelControl40.Size = New Size(38, 13)
        LabelControl40.TabIndex = 25
        LabelControl40.Text = "Address"
        ' 
        ' LabelControl41
        ' 
        LabelControl41.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl41.Appearance.Options.UseFont = True
        LabelControl41.Location = New Point(6, 30)
        LabelControl41.Margin = New Padding(4)
        LabelControl41.Name = "LabelControl41"
        LabelControl41.Size = New Size(59, 13)
        LabelControl41.TabIndex = 23
        LabelControl41.Text = "Trading Title"
        ' 
        ' J_TradingTitle
        ' 
        J_TradingTitle.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        J_TradingTitle.Location = New Point(139, 27)
        J_TradingTitle.Margin = New Padding(4)
        J_TradingTitle.Name = "J_TradingTitle"
        J_TradingTitle.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        J_TradingTitle.Properties.Appearance.Options.UseFont = True
        J_TradingTitle.Size = New Size(834, 20)
        J_TradingTitle.TabIndex = 22
        ' 
        ' J_Address
        ' 
        J_Address.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        J_Address.Location = New Point(139, 61)
        J_Address.Margin = New Padding(4)
        J_Address.Name = "J_Address"
        J_Address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        J_Address.Properties.Appearance.Options.UseFont = True
        J_Address.Size = New Size(460, 50)
        J_Address.TabIndex = 24
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl1.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControl1.AppearanceCaption.Options.UseFont = True
        GroupControl1.Controls.Add(TextEditRCDkA)
        GroupControl1.Controls.Add(LabelControl2)
        GroupControl1.Controls.Add(TextEditMainSwitchLocation)
        GroupControl1.Controls.Add(LabelMainSwLoc)
        GroupControl1.Controls.Add(ComboBoxEditMainSwitchRCDType)
        GroupControl1.Controls.Add(LabelControl1)
        GroupControl1.Controls.Add(ComboBoxLightning)
        GroupControl1.Controls.Add(ComboBoxGas)
        GroupControl1.Controls.Add(ComboBoxStractural)
        GroupControl1.Controls.Add(ComboBoxOil)
        GroupControl1.Controls.Add(ComboBoxWater)
        GroupControl1.Controls.Add(ComboBoxBondingContinuity)
        GroupControl1.Controls.Add(ComboBoxBondinigEarthContinuity)
        GroupControl1.Controls.Add(Label6)
        GroupControl1.Controls.Add(TextEditOtherBonding)
        GroupControl1.Controls.Add(LabelControl93)
        GroupControl1.Controls.Add(LabelControl92)
        GroupControl1.Controls.Add(LabelControl91)
        GroupControl1.Controls.Add(LabelControl90)
        GroupControl1.Controls.Add(LabelControl89)
        GroupControl1.Controls.Add(LabelControl88)
        GroupControl1.Controls.Add(LabelControl87)
        GroupControl1.Controls.Add(LabelControl86)
        GroupControl1.Controls.Add(LabelControl85)
        GroupControl1.Controls.Add(TextEditBondingCSA)
        GroupControl1.Controls.Add(LabelControl84)
        GroupControl1.Controls.Add(TextEditBondingEarthingCSA)
        GroupControl1.Controls.Add(LabelControl81)
        GroupControl1.Controls.Add(ComboBoxEditBondingConductorMaterial)
        GroupControl1.Controls.Add(LabelControl79)
        GroupControl1.Controls.Add(LabelControl80)
        GroupControl1.Controls.Add(ComboBoxEditBondingEarthingConductorMaterial)
        GroupControl1.Controls.Add(LabelControl78)
        GroupControl1.Controls.Add(LabelControl77)
        GroupControl1.Controls.Add(LabelControl76)
        GroupControl1.Controls.Add(Label5)
        GroupControl1.Controls.Add(Label4)
        GroupControl1.Controls.Add(Label2)
        GroupControl1.Controls.Add(Label1)
        GroupControl1.Controls.Add(MainSwitchRCDmSat1xIDn)
        GroupControl1.Controls.Add(LabelControl75)
        GroupControl1.Controls.Add(MainSwitchRCDmS)
        GroupControl1.Controls.Add(LabelControl73)
        GroupControl1.Controls.Add(ComboBoxEditMainSwitchRCDIdn)
        GroupControl1.Controls.Add(LabelControl69)
        GroupControl1.Controls.Add(LabelControl68)
        GroupControl1.Controls.Add(ComboBoxEditSupplyConductorMaterial)
        GroupControl1.Controls.Add(LabelControl66)
        GroupControl1.Controls.Add(ComboBoxEditSupplyConductorCSA)
        GroupControl1.Controls.Add(LabelControl65)
        GroupControl1.Controls.Add(LabelControl63)
        GroupControl1.Controls.Add(TextEditMainSwitchVoltage)
        GroupControl1.Controls.Add(LabelControl64)
        GroupControl1.Controls.Add(LabelControl61)
        GroupControl1.Controls.Add(TextEditMainSwitchSetting)
        GroupControl1.Controls.Add(LabelControl62)
        GroupControl1.Controls.Add(LabelControl59)
        GroupControl1.Controls.Add(TextEditMainSwitchRating)
        GroupControl1.Controls.Add(LabelControl60)
        GroupControl1.Controls.Add(LabelControl58)
        GroupControl1.Controls.Add(ComboBoxEditMainSwitchPoles)
        GroupControl1.Controls.Add(LabelControl57)
        GroupControl1.Controls.Add(ComboBoxEditMainSwitchBSEN)
        GroupControl1.Controls.Add(LabelControl56)
        GroupControl1.Controls.Add(ComboBoxEditElectrodeMethidMeasurement)
        GroupControl1.Controls.Add(Panel7)
        GroupControl1.Controls.Add(LabelControl49)
        GroupControl1.Controls.Add(LabelControl50)
        GroupControl1.Controls.Add(TextEditElectrodeLocation)
        GroupControl1.Controls.Add(LabelControl51)
        GroupControl1.Controls.Add(TextEditElectrodeResistance)
        GroupControl1.Controls.Add(LabelControl52)
        GroupControl1.Controls.Add(LabelControl53)
        GroupControl1.Controls.Add(LabelControl54)
        GroupControl1.Controls.Add(LabelControl70)
        GroupControl1.Controls.Add(ComboBoxEditElectrodeType)
        GroupControl1.Controls.Add(PanelMaxDemand)
        GroupControl1.Location = New Point(6, 740)
        GroupControl1.Margin = New Padding(4)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(991, 602)
        GroupControl1.TabIndex = 4
        GroupControl1.Text = "SECTION L. PARTICULARS OF INSTALLATION REFERRED TO IN THE REPORT"
        ' 
        ' TextEditRCDkA
        ' 
        TextEditRCDkA.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditRCDkA.Location = New Point(839, 364)
        TextEditRCDkA.Margin = New Padding(4)
        TextEditRCDkA.Name = "TextEditRCDkA"
        TextEditRCDkA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditRCDkA.Properties.Appearance.Options.UseFont = True
        TextEditRCDkA.Size = New Size(144, 20)
        TextEditRCDkA.TabIndex = 137
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl2.Appearance.Options.UseFont = True
        LabelControl2.Location = New Point(687, 367)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(107, 13)
        LabelControl2.TabIndex = 136
        LabelControl2.Text = "Breaking capacity (kA)"
        ' 
        ' TextEditMainSwitchLocation
        ' 
        TextEditMainSwitchLocation.Location = New Point(10, 267)
        TextEditMainSwitchLocation.Margin = New Padding(4)
        TextEditMainSwitchLocation.Name = "TextEditMainSwitchLocation"
        TextEditMainSwitchLocation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchLocation.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchLocation.Size = New Size(253, 20)
        TextEditMainSwitchLocation.TabIndex = 134
        TextEditMainSwitchLocation.Visible = False
        ' 
        ' LabelMainSwLoc
        ' 
        LabelMainSwLoc.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelMainSwLoc.Appearance.Options.UseFont = True
        LabelMainSwLoc.Location = New Point(11, 251)
        LabelMainSwLoc.Margin = New Padding(4)
        LabelMainSwLoc.Name = "LabelMainSwLoc"
        LabelMainSwLoc.Size = New Size(41, 13)
        LabelMainSwLoc.TabIndex = 135
        LabelMainSwLoc.Text = "Location"
        LabelMainSwLoc.Visible = False
        ' 
        ' ComboBoxEditMainSwitchRCDType
        ' 
        ComboBoxEditMainSwitchRCDType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxEditMainSwitchRCDType.Location = New Point(839, 248)
        ComboBoxEditMainSwitchRCDType.Margin = New Padding(4)
        ComboBoxEditMainSwitchRCDType.Name = "ComboBoxEditMainSwitchRCDType"
        ComboBoxEditMainSwitchRCDType.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchRCDType.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchRCDType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchRCDType.Properties.Items.AddRange(New Object() {"AC", "A", "F", "B", "B+", "N/A"})
        ComboBoxEditMainSwitchRCDType.Size = New Size(144, 20)
        ComboBoxEditMainSwitchRCDType.TabIndex = 132
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Point(687, 251)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(50, 13)
        LabelControl1.TabIndex = 131
        LabelControl1.Text = "RCD Type"
        ' 
        ' ComboBoxLightning
        ' 
        ComboBoxLightning.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxLightning.Location = New Point(821, 497)
        ComboBoxLightning.Margin = New Padding(4)
        ComboBoxLightning.Name = "ComboBoxLightning"
        ComboBoxLightning.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxLightning.Properties.Appearance.Options.UseFont = True
        ComboBoxLightning.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxLightning.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxLightning.Size = New Size(162, 20)
        ComboBoxLightning.TabIndex = 126
        ' 
        ' ComboBoxGas
        ' 
        ComboBoxGas.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxGas.Location = New Point(821, 446)
        ComboBoxGas.Margin = New Padding(4)
        ComboBoxGas.Name = "ComboBoxGas"
        ComboBoxGas.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxGas.Properties.Appearance.Options.UseFont = True
        ComboBoxGas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxGas.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxGas.Size = New Size(162, 20)
        ComboBoxGas.TabIndex = 124
        ' 
        ' ComboBoxStractural
        ' 
        ComboBoxStractural.Location = New Point(642, 501)
        ComboBoxStractural.Margin = New Padding(4)
        ComboBoxStractural.Name = "ComboBoxStractural"
        ComboBoxStractural.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxStractural.Properties.Appearance.Options.UseFont = True
        ComboBoxStractural.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxStractural.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxStractural.Size = New Size(52, 20)
        ComboBoxStractural.TabIndex = 122
        ' 
        ' ComboBoxOil
        ' 
        ComboBoxOil.Location = New Point(642, 466)
        ComboBoxOil.Margin = New Padding(4)
        ComboBoxOil.Name = "ComboBoxOil"
        ComboBoxOil.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxOil.Properties.Appearance.Options.UseFont = True
        ComboBoxOil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxOil.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxOil.Size = New Size(52, 20)
        ComboBoxOil.TabIndex = 120
        ' 
        ' ComboBoxWater
        ' 
        ComboBoxWater.Location = New Point(642, 433)
        ComboBoxWater.Margin = New Padding(4)
        ComboBoxWater.Name = "ComboBoxWater"
        ComboBoxWater.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxWater.Properties.Appearance.Options.UseFont = True
        ComboBoxWater.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxWater.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxWater.Size = New Size(52, 20)
        ComboBoxWater.TabIndex = 118
        ' 
        ' ComboBoxBondingContinuity
        ' 
        ComboBoxBondingContinuity.Location = New Point(419, 547)
        ComboBoxBondingContinuity.Margin = New Padding(4)
        ComboBoxBondingContinuity.Name = "ComboBoxBondingContinuity"
        ComboBoxBondingContinuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxBondingContinuity.Properties.Appearance.Options.UseFont = True
        ComboBoxBondingContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxBondingContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxBondingContinuity.Size = New Size(52, 20)
        ComboBoxBondingContinuity.TabIndex = 107
        ' 
        ' ComboBoxBondinigEarthContinuity
        ' 
        ComboBoxBondinigEarthContinuity.Location = New Point(418, 447)
        ComboBoxBondinigEarthContinuity.Margin = New Padding(4)
        ComboBoxBondinigEarthContinuity.Name = "ComboBoxBondinigEarthContinuity"
        ComboBoxBondinigEarthContinuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxBondinigEarthContinuity.Properties.Appearance.Options.UseFont = True
        ComboBoxBondinigEarthContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxBondinigEarthContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        ComboBoxBondinigEarthContinuity.Size = New Size(52, 20)
        ComboBoxBondinigEarthContinuity.TabIndex = 104
        ' 
        ' Label6
        ' 
        Label6.BorderStyle = BorderStyle.Fixed3D
        Label6.Location = New Point(488, 401)
        Label6.Margin = New Padding(4, 0, 4, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(2, 188)
        Label6.TabIndex = 130
        Label6.Text = "   "
        ' 
        ' TextEditOtherBonding
        ' 
        TextEditOtherBonding.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditOtherBonding.Location = New Point(642, 539)
        TextEditOtherBonding.Margin = New Padding(4)
        TextEditOtherBonding.Name = "TextEditOtherBonding"
        TextEditOtherBonding.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditOtherBonding.Properties.Appearance.Options.UseFont = True
        TextEditOtherBonding.Size = New Size(341, 20)
        TextEditOtherBonding.TabIndex = 129
        ' 
        ' LabelControl93
        ' 
        LabelControl93.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl93.Appearance.Options.UseFont = True
        LabelControl93.Location = New Point(509, 541)
        LabelControl93.Margin = New Padding(4)
        LabelControl93.Name = "LabelControl93"
        LabelControl93.Size = New Size(91, 13)
        LabelControl93.TabIndex = 127
        LabelControl93.Text = "To other service(s):"
        ' 
        ' LabelControl92
        ' 
        LabelControl92.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl92.Appearance.Options.UseFont = True
        LabelControl92.Location = New Point(720, 491)
        LabelControl92.Margin = New Padding(4)
        LabelControl92.Name = "LabelControl92"
        LabelControl92.Size = New Size(85, 26)
        LabelControl92.TabIndex = 125
        LabelControl92.Text = "To lightning" & vbCrLf & "protection system:"
        ' 
        ' LabelControl91
        ' 
        LabelControl91.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl91.Appearance.Options.UseFont = True
        LabelControl91.Location = New Point(720, 428)
        LabelControl91.Margin = New Padding(4)
        LabelControl91.Name = "LabelControl91"
        LabelControl91.Size = New Size(49, 39)
        LabelControl91.TabIndex = 123
        LabelControl91.Text = "To gas" & vbCrLf & "installation" & vbCrLf & "pipes:"
        ' 
        ' LabelControl90
        ' 
        LabelControl90.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl90.Appearance.Options.UseFont = True
        LabelControl90.Location = New Point(508, 504)
        LabelControl90.Margin = New Padding(4)
        LabelControl90.Name = "LabelControl90"
        LabelControl90.Size = New Size(87, 13)
        LabelControl90.TabIndex = 121
        LabelControl90.Text = "To structural steel:"
        ' 
        ' LabelControl89
        ' 
        LabelControl89.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl89.Appearance.Options.UseFont = True
        LabelControl89.Location = New Point(509, 465)
        LabelControl89.Margin = New Padding(4)
        LabelControl89.Name = "LabelControl89"
        LabelControl89.Size = New Size(78, 26)
        LabelControl89.TabIndex = 119
        LabelControl89.Text = "To oil installation" & vbCrLf & "pipes:"
        ' 
        ' LabelControl88
        ' 
        LabelControl88.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl88.Appearance.Options.UseFont = True
        LabelControl88.Location = New Point(509, 426)
        LabelControl88.Margin = New Padding(4)
        LabelControl88.Name = "LabelControl88"
        LabelControl88.Size = New Size(94, 26)
        LabelControl88.TabIndex = 117
        LabelControl88.Text = "To water installation" & vbCrLf & "pipes:"
        ' 
        ' LabelControl87
        ' 
        LabelControl87.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl87.Appearance.Options.UseFont = True
        LabelControl87.Location = New Point(509, 401)
        LabelControl87.Margin = New Padding(4)
        LabelControl87.Name = "LabelControl87"
        LabelControl87.Size = New Size(191, 13)
        LabelControl87.TabIndex = 116
        LabelControl87.Text = "Bonding of extraneous-conductive parts "
        ' 
        ' LabelControl86
        ' 
        LabelControl86.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl86.Appearance.Options.UseFont = True
        LabelControl86.Location = New Point(296, 541)
        LabelControl86.Margin = New Padding(4)
        LabelControl86.Name = "LabelControl86"
        LabelControl86.Size = New Size(85, 26)
        LabelControl86.TabIndex = 114
        LabelControl86.Text = "Connection/" & vbCrLf & "continuity verified:"
        ' 
        ' LabelControl85
        ' 
        LabelControl85.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl85.Appearance.Options.UseFont = True
        LabelControl85.Location = New Point(296, 441)
        LabelControl85.Margin = New Padding(4)
        LabelControl85.Name = "LabelControl85"
        LabelControl85.Size = New Size(85, 26)
        LabelControl85.TabIndex = 112
        LabelControl85.Text = "Connection/" & vbCrLf & "continuity verified:"
        ' 
        ' TextEditBondingCSA
        ' 
        TextEditBondingCSA.Location = New Point(144, 564)
        TextEditBondingCSA.Margin = New Padding(4)
        TextEditBondingCSA.Name = "TextEditBondingCSA"
        TextEditBondingCSA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditBondingCSA.Properties.Appearance.Options.UseFont = True
        TextEditBondingCSA.Size = New Size(103, 20)
        TextEditBondingCSA.TabIndex = 106
        ' 
        ' LabelControl84
        ' 
        LabelControl84.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl84.Appearance.Options.UseFont = True
        LabelControl84.Location = New Point(14, 567)
        LabelControl84.Margin = New Padding(4)
        LabelControl84.Name = "LabelControl84"
        LabelControl84.Size = New Size(45, 13)
        LabelControl84.TabIndex = 109
        LabelControl84.Text = "csa (mm²)"
        ' 
        ' TextEditBondingEarthingCSA
        ' 
        TextEditBondingEarthingCSA.Location = New Point(144, 475)
        TextEditBondingEarthingCSA.Margin = New Padding(4)
        TextEditBondingEarthingCSA.Name = "TextEditBondingEarthingCSA"
        TextEditBondingEarthingCSA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditBondingEarthingCSA.Properties.Appearance.Options.UseFont = True
        TextEditBondingEarthingCSA.Size = New Size(103, 20)
        TextEditBondingEarthingCSA.TabIndex = 103
        ' 
        ' LabelControl81
        ' 
        LabelControl81.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl81.Appearance.Options.UseFont = True
        LabelControl81.Location = New Point(15, 479)
        LabelControl81.Margin = New Padding(4)
        LabelControl81.Name = "LabelControl81"
        LabelControl81.Size = New Size(45, 13)
        LabelControl81.TabIndex = 106
        LabelControl81.Text = "csa (mm²)"
        ' 
        ' ComboBoxEditBondingConductorMaterial
        ' 
        ComboBoxEditBondingConductorMaterial.Location = New Point(144, 538)
        ComboBoxEditBondingConductorMaterial.Margin = New Padding(4)
        ComboBoxEditBondingConductorMaterial.Name = "ComboBoxEditBondingConductorMaterial"
        ComboBoxEditBondingConductorMaterial.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditBondingConductorMaterial.Properties.Appearance.Options.UseFont = True
        ComboBoxEditBondingConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditBondingConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        ComboBoxEditBondingConductorMaterial.Size = New Size(103, 20)
        ComboBoxEditBondingConductorMaterial.TabIndex = 105
        ' 
        ' LabelControl79
        ' 
        LabelControl79.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl79.Appearance.Options.UseFont = True
        LabelControl79.Location = New Point(14, 541)
        LabelControl79.Margin = New Padding(4)
        LabelControl79.Name = "LabelControl79"
        LabelControl79.Size = New Size(88, 13)
        LabelControl79.TabIndex = 104
        LabelControl79.Text = "Conductor material"
        ' 
        ' LabelControl80
        ' 
        LabelControl80.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl80.Appearance.Options.UseFont = True
        LabelControl80.Location = New Point(12, 515)
        LabelControl80.Margin = New Padding(4)
        LabelControl80.Name = "LabelControl80"
        LabelControl80.Size = New Size(173, 13)
        LabelControl80.TabIndex = 103
        LabelControl80.Text = "Main protective bonding conductors "
        ' 
        ' ComboBoxEditBondingEarthingConductorMaterial
        ' 
        ComboBoxEditBondingEarthingConductorMaterial.Location = New Point(144, 447)
        ComboBoxEditBondingEarthingConductorMaterial.Margin = New Padding(4)
        ComboBoxEditBondingEarthingConductorMaterial.Name = "ComboBoxEditBondingEarthingConductorMaterial"
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Appearance.Options.UseFont = True
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditBondingEarthingConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        ComboBoxEditBondingEarthingConductorMaterial.Size = New Size(103, 20)
        ComboBoxEditBondingEarthingConductorMaterial.TabIndex = 102
        ' 
        ' LabelControl78
        ' 
        LabelControl78.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        LabelControl77.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl77.Appearance.Options.UseFont = True
        LabelControl77.Location = New Point(12, 428)
        LabelControl77.Margin = New Padding(4)
        LabelControl77.Name = "LabelControl77"
        LabelControl77.Size = New Size(90, 13)
        LabelControl77.TabIndex = 100
        LabelControl77.Text = "Earthing conductor"
        ' 
        ' LabelControl76
        ' 
        LabelControl76.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl76.Appearance.Options.UseFont = True
        LabelControl76.Location = New Point(12, 401)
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
        Label4.Location = New Point(7, 222)
        Label4.Margin = New Padding(4, 0, 4, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(972, 2)
        Label4.TabIndex = 97
        Label4.Text = "   "
        ' 
        ' Label2
        ' 
        Label2.BorderStyle = BorderStyle.Fixed3D
        Label2.Location = New Point(669, 233)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(2, 147)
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
        MainSwitchRCDmSat1xIDn.Location = New Point(839, 336)
        MainSwitchRCDmSat1xIDn.Margin = New Padding(4)
        MainSwitchRCDmSat1xIDn.Name = "MainSwitchRCDmSat1xIDn"
        MainSwitchRCDmSat1xIDn.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        MainSwitchRCDmSat1xIDn.Properties.Appearance.Options.UseFont = True
        MainSwitchRCDmSat1xIDn.Size = New Size(144, 20)
        MainSwitchRCDmSat1xIDn.TabIndex = 93
        ' 
        ' LabelControl75
        ' 
        LabelControl75.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl75.Appearance.Options.UseFont = True
        LabelControl75.Location = New Point(687, 339)
        LabelControl75.Margin = New Padding(4)
        LabelControl75.Name = "LabelControl75"
        LabelControl75.Size = New Size(138, 13)
        LabelControl75.TabIndex = 91
        LabelControl75.Text = "Measured operating time (ms)"
        ' 
        ' MainSwitchRCDmS
        ' 
        MainSwitchRCDmS.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MainSwitchRCDmS.Location = New Point(839, 307)
        MainSwitchRCDmS.Margin = New Padding(4)
        MainSwitchRCDmS.Name = "MainSwitchRCDmS"
        MainSwitchRCDmS.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        MainSwitchRCDmS.Properties.Appearance.Options.UseFont = True
        MainSwitchRCDmS.Size = New Size(144, 20)
        MainSwitchRCDmS.TabIndex = 90
        ' 
        ' LabelControl73
        ' 
        LabelControl73.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl73.Appearance.Options.UseFont = True
        LabelControl73.Location = New Point(687, 310)
        LabelControl73.Margin = New Padding(4)
        LabelControl73.Name = "LabelControl73"
        LabelControl73.Size = New Size(101, 13)
        LabelControl73.TabIndex = 87
        LabelControl73.Text = "Rated time delay (ms)"
        ' 
        ' ComboBoxEditMainSwitchRCDIdn
        ' 
        ComboBoxEditMainSwitchRCDIdn.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxEditMainSwitchRCDIdn.Location = New Point(839, 278)
        ComboBoxEditMainSwitchRCDIdn.Margin = New Padding(4)
        ComboBoxEditMainSwitchRCDIdn.Name = "ComboBoxEditMainSwitchRCDIdn"
        ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchRCDIdn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchRCDIdn.Properties.Items.AddRange(New Object() {"10", "30", "100", "300", "500", "1000", "3000", "5000", "10000", "N/A"})
        ComboBoxEditMainSwitchRCDIdn.Size = New Size(144, 20)
        ComboBoxEditMainSwitchRCDIdn.TabIndex = 85
        ' 
        ' LabelControl69
        ' 
        LabelControl69.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl69.Appearance.Options.UseFont = True
        LabelControl69.Location = New Point(687, 275)
        LabelControl69.Margin = New Padding(4)
        LabelControl69.Name = "LabelControl69"
        LabelControl69.Size = New Size(75, 26)
        LabelControl69.TabIndex = 84
        LabelControl69.Text = "Rated residual" & vbCrLf & "current l∆n (mA)"
        ' 
        ' LabelControl68
        ' 
        LabelControl68.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl68.Appearance.Options.UseFont = True
        LabelControl68.Location = New Point(685, 228)
        LabelControl68.Margin = New Padding(4)
        LabelControl68.Name = "LabelControl68"
        LabelControl68.Size = New Size(90, 13)
        LabelControl68.TabIndex = 83
        LabelControl68.Text = "If RCD main switch"
        ' 
        ' ComboBoxEditSupplyConductorMaterial
        ' 
        ComboBoxEditSupplyConductorMaterial.Location = New Point(569, 263)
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
        LabelControl66.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl66.Appearance.Options.UseFont = True
        LabelControl66.Location = New Point(508, 310)
        LabelControl66.Margin = New Padding(4)
        LabelControl66.Name = "LabelControl66"
        LabelControl66.Size = New Size(53, 39)
        LabelControl66.TabIndex = 80
        LabelControl66.Text = "Supply" & vbCrLf & "conductors" & vbCrLf & "csa (mm²)"
        ' 
        ' ComboBoxEditSupplyConductorCSA
        ' 
        ComboBoxEditSupplyConductorCSA.Location = New Point(569, 329)
        ComboBoxEditSupplyConductorCSA.Margin = New Padding(4)
        ComboBoxEditSupplyConductorCSA.Name = "ComboBoxEditSupplyConductorCSA"
        ComboBoxEditSupplyConductorCSA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditSupplyConductorCSA.Properties.Appearance.Options.UseFont = True
        ComboBoxEditSupplyConductorCSA.Size = New Size(83, 20)
        ComboBoxEditSupplyConductorCSA.TabIndex = 84
        ' 
        ' LabelControl65
        ' 
        LabelControl65.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl65.Appearance.Options.UseFont = True
        LabelControl65.Location = New Point(508, 247)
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
        LabelControl63.Location = New Point(479, 352)
        LabelControl63.Margin = New Padding(4)
        LabelControl63.Name = "LabelControl63"
        LabelControl63.Size = New Size(7, 13)
        LabelControl63.TabIndex = 77
        LabelControl63.Text = "V"
        ' 
        ' TextEditMainSwitchVoltage
        ' 
        TextEditMainSwitchVoltage.Location = New Point(411, 348)
        TextEditMainSwitchVoltage.Margin = New Padding(4)
        TextEditMainSwitchVoltage.Name = "TextEditMainSwitchVoltage"
        TextEditMainSwitchVoltage.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchVoltage.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchVoltage.Size = New Size(60, 20)
        TextEditMainSwitchVoltage.TabIndex = 76
        ' 
        ' LabelControl64
        ' 
        LabelControl64.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl64.Appearance.Options.UseFont = True
        LabelControl64.Location = New Point(317, 349)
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
        LabelControl61.Location = New Point(479, 311)
        LabelControl61.Margin = New Padding(4)
        LabelControl61.Name = "LabelControl61"
        LabelControl61.Size = New Size(7, 13)
        LabelControl61.TabIndex = 74
        LabelControl61.Text = "A"
        ' 
        ' TextEditMainSwitchSetting
        ' 
        TextEditMainSwitchSetting.Location = New Point(411, 307)
        TextEditMainSwitchSetting.Margin = New Padding(4)
        TextEditMainSwitchSetting.Name = "TextEditMainSwitchSetting"
        TextEditMainSwitchSetting.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchSetting.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchSetting.Size = New Size(60, 20)
        TextEditMainSwitchSetting.TabIndex = 73
        ' 
        ' LabelControl62
        ' 
        LabelControl62.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl62.Appearance.Options.UseFont = True
        LabelControl62.Location = New Point(317, 301)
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
        LabelControl59.Location = New Point(479, 270)
        LabelControl59.Margin = New Padding(4)
        LabelControl59.Name = "LabelControl59"
        LabelControl59.Size = New Size(7, 13)
        LabelControl59.TabIndex = 71
        LabelControl59.Text = "A"
        ' 
        ' TextEditMainSwitchRating
        ' 
        TextEditMainSwitchRating.Location = New Point(411, 266)
        TextEditMainSwitchRating.Margin = New Padding(4)
        TextEditMainSwitchRating.Name = "TextEditMainSwitchRating"
        TextEditMainSwitchRating.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditMainSwitchRating.Properties.Appearance.Options.UseFont = True
        TextEditMainSwitchRating.Size = New Size(60, 20)
        TextEditMainSwitchRating.TabIndex = 70
        ' 
        ' LabelControl60
        ' 
        LabelControl60.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl60.Appearance.Options.UseFont = True
        LabelControl60.Location = New Point(317, 267)
        LabelControl60.Margin = New Padding(4)
        LabelControl60.Name = "LabelControl60"
        LabelControl60.Size = New Size(63, 13)
        LabelControl60.TabIndex = 69
        LabelControl60.Text = "Current rating"
        ' 
        ' LabelControl58
        ' 
        LabelControl58.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl58.Appearance.Options.UseFont = True
        LabelControl58.Location = New Point(8, 348)
        LabelControl58.Margin = New Padding(4)
        LabelControl58.Name = "LabelControl58"
        LabelControl58.Size = New Size(77, 13)
        LabelControl58.TabIndex = 67
        LabelControl58.Text = "Number of poles"
        ' 
        ' ComboBoxEditMainSwitchPoles
        ' 
        ComboBoxEditMainSwitchPoles.Location = New Point(7, 364)
        ComboBoxEditMainSwitchPoles.Margin = New Padding(4)
        ComboBoxEditMainSwitchPoles.Name = "ComboBoxEditMainSwitchPoles"
        ComboBoxEditMainSwitchPoles.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditMainSwitchPoles.Properties.Appearance.Options.UseFont = True
        ComboBoxEditMainSwitchPoles.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditMainSwitchPoles.Properties.Items.AddRange(New Object() {"1", "2", "3", "4"})
        ComboBoxEditMainSwitchPoles.Size = New Size(158, 20)
        ComboBoxEditMainSwitchPoles.TabIndex = 68
        ' 
        ' LabelControl57
        ' 
        LabelControl57.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl57.Appearance.Options.UseFont = True
        LabelControl57.Location = New Point(10, 299)
        LabelControl57.Margin = New Padding(4)
        LabelControl57.Name = "LabelControl57"
        LabelControl57.Size = New Size(62, 13)
        LabelControl57.TabIndex = 65
        LabelControl57.Text = "Type BS(EN)"
        ' 
        ' ComboBoxEditMainSwitchBSEN
        ' 
        ComboBoxEditMainSwitchBSEN.Location = New Point(9, 315)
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
        LabelControl56.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl56.Appearance.Options.UseFont = True
        LabelControl56.Location = New Point(14, 230)
        LabelControl56.Margin = New Padding(4)
        LabelControl56.Name = "LabelControl56"
        LabelControl56.Size = New Size(244, 13)
        LabelControl56.TabIndex = 64
        LabelControl56.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        ' 
        ' ComboBoxEditElectrodeMethidMeasurement
        ' 
        ComboBoxEditElectrodeMethidMeasurement.Location = New Point(350, 136)
        ComboBoxEditElectrodeMethidMeasurement.Margin = New Padding(4)
        ComboBoxEditElectrodeMethidMeasurement.Name = "ComboBoxEditElectrodeMethidMeasurement"
        ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Options.UseFont = True
        ComboBoxEditElectrodeMethidMeasurement.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditElectrodeMethidMeasurement.Properties.Items.AddRange(New Object() {"Test Method 1 (3 wire)", "Test Method 1 (4 wire)", "Test Method 2 (Loop Tester)", "Simplified Method", "LIM", "N/A"})
        ComboBoxEditElectrodeMethidMeasurement.Size = New Size(425, 20)
        ComboBoxEditElectrodeMethidMeasurement.TabIndex = 51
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
        Panel7.TabIndex = 52
        ' 
        ' RadioButtonMeansOfEarthingDistributor
        ' 
        RadioButtonMeansOfEarthingDistributor.AutoSize = True
        RadioButtonMeansOfEarthingDistributor.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        RadioButtonMeansOfEarthingElectrode.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        LabelControl49.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        LabelControl50.Location = New Point(421, 78)
        LabelControl50.Margin = New Padding(4)
        LabelControl50.Name = "LabelControl50"
        LabelControl50.Size = New Size(9, 13)
        LabelControl50.TabIndex = 53
        LabelControl50.Text = "Ω"
        ' 
        ' TextEditElectrodeLocation
        ' 
        TextEditElectrodeLocation.Location = New Point(350, 108)
        TextEditElectrodeLocation.Margin = New Padding(4)
        TextEditElectrodeLocation.Name = "TextEditElectrodeLocation"
        TextEditElectrodeLocation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditElectrodeLocation.Properties.Appearance.Options.UseFont = True
        TextEditElectrodeLocation.Size = New Size(425, 20)
        TextEditElectrodeLocation.TabIndex = 50
        ' 
        ' LabelControl51
        ' 
        LabelControl51.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        TextEditElectrodeResistance.Location = New Point(350, 78)
        TextEditElectrodeResistance.Margin = New Padding(4)
        TextEditElectrodeResistance.Name = "TextEditElectrodeResistance"
        TextEditElectrodeResistance.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditElectrodeResistance.Properties.Appearance.Options.UseFont = True
        TextEditElectrodeResistance.Size = New Size(63, 20)
        TextEditElectrodeResistance.TabIndex = 49
        ' 
        ' LabelControl52
        ' 
        LabelControl52.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        LabelControl53.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl53.Appearance.Options.UseFont = True
        LabelControl53.Location = New Point(173, 52)
        LabelControl53.Margin = New Padding(4)
        LabelControl53.Name = "LabelControl53"
        LabelControl53.Size = New Size(24, 13)
        LabelControl53.TabIndex = 47
        LabelControl53.Text = "Type"
        ' 
        ' LabelControl54
        ' 
        LabelControl54.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        LabelControl70.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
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
        ComboBoxEditElectrodeType.Location = New Point(350, 51)
        ComboBoxEditElectrodeType.Margin = New Padding(4)
        ComboBoxEditElectrodeType.Name = "ComboBoxEditElectrodeType"
        ComboBoxEditElectrodeType.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditElectrodeType.Properties.Appearance.Options.UseFont = True
        ComboBoxEditElectrodeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditElectrodeType.Properties.Items.AddRange(New Object() {"Earth Rod", "Earth Mat", "Copper Plate", "Building Structure", "Tape", "LIM", "N/A"})
        ComboBoxEditElectrodeType.Size = New Size(165, 20)
        ComboBoxEditElectrodeType.TabIndex = 48
        ' 
        ' PanelMaxDemand
        ' 
        PanelMaxDemand.Controls.Add(LabelControl48)
        PanelMaxDemand.Controls.Add(TextEditMaxDemand)
        PanelMaxDemand.Controls.Add(Panel4)
        PanelMaxDemand.Controls.Add(LabelControl55)
        PanelMaxDemand.Controls.Add(ComboBoxEditProterctiveMeasurementsForShock)
        PanelMaxDemand.Controls.Add(Label3)
        PanelMaxDemand.Location = New Point(0, 160)
        PanelMaxDemand.Name = "PanelMaxDemand"
        PanelMaxDemand.Size = New Size(983, 59)
        PanelMaxDemand.TabIndex = 133
        ' 
        ' LabelControl48
        ' 
        LabelControl48.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl48.Appearance.Options.UseFont = True
        LabelControl48.Location = New Point(4, 12)
        LabelControl48.Margin = New Padding(4)
        LabelControl48.Name = "LabelControl48"
        LabelControl48.Size = New Size(87, 13)
        LabelControl48.TabIndex = 59
        LabelControl48.Text = "Maximum Demand"
        ' 
        ' TextEditMaxDemand
        ' 
        TextEditMaxDemand.Location = New Point(4, 34)
        TextEditMaxDemand.Margin = New Padding(4)
        TextEditMaxDemand.Name = "TextEditMaxDemand"
        TextEditMaxDemand.Properties.Appearance.Font = New Font("Tahoma", 10F)
        TextEditMaxDemand.Properties.Appearance.Options.UseFont = True
        TextEditMaxDemand.Size = New Size(105, 22)
        TextEditMaxDemand.TabIndex = 53
        ' 
        ' Panel4
        ' 
        Panel4.BackColor = Color.White
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Controls.Add(RadioButtonMaxDemandInKVA)
        Panel4.Controls.Add(RadioButtonMaxDemandInAmperes)
        Panel4.Font = New Font("Tahoma", 10F)
        Panel4.Location = New Point(133, 29)
        Panel4.Margin = New Padding(4)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(148, 28)
        Panel4.TabIndex = 54
        ' 
        ' RadioButtonMaxDemandInKVA
        ' 
        RadioButtonMaxDemandInKVA.AutoSize = True
        RadioButtonMaxDemandInKVA.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        RadioButtonMaxDemandInKVA.Location = New Point(4, 2)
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
        RadioButtonMaxDemandInAmperes.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        RadioButtonMaxDemandInAmperes.Location = New Point(62, 1)
        RadioButtonMaxDemandInAmperes.Margin = New Padding(4)
        RadioButtonMaxDemandInAmperes.Name = "RadioButtonMaxDemandInAmperes"
        RadioButtonMaxDemandInAmperes.Size = New Size(66, 17)
        RadioButtonMaxDemandInAmperes.TabIndex = 20
        RadioButtonMaxDemandInAmperes.TabStop = True
        RadioButtonMaxDemandInAmperes.Text = "Amperes"
        RadioButtonMaxDemandInAmperes.UseVisualStyleBackColor = True
        ' 
        ' LabelControl55
        ' 
        LabelControl55.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl55.Appearance.Options.UseFont = True
        LabelControl55.Location = New Point(375, 12)
        LabelControl55.Margin = New Padding(4)
        LabelControl55.Name = "LabelControl55"
        LabelControl55.Size = New Size(208, 13)
        LabelControl55.TabIndex = 62
        LabelControl55.Text = "Protective measure(s) against electric shock"
        ' 
        ' ComboBoxEditProterctiveMeasurementsForShock
        ' 
        ComboBoxEditProterctiveMeasurementsForShock.Location = New Point(376, 35)
        ComboBoxEditProterctiveMeasurementsForShock.Margin = New Padding(4)
        ComboBoxEditProterctiveMeasurementsForShock.Name = "ComboBoxEditProterctiveMeasurementsForShock"
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Options.UseFont = True
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditProterctiveMeasurementsForShock.Properties.Items.AddRange(New Object() {"ADS (Automatic Disconnection of Supply)", "Use of class ll equipment", "Non-conducting location", "Earth free local bonding", "Electrical Separation", "N/A"})
        ComboBoxEditProterctiveMeasurementsForShock.Size = New Size(397, 20)
        ComboBoxEditProterctiveMeasurementsForShock.TabIndex = 55
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.BorderStyle = BorderStyle.Fixed3D
        Label3.Location = New Point(5, 3)
        Label3.Margin = New Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(972, 2)
        Label3.TabIndex = 96
        Label3.Text = "   "
        ' 
        ' ExtraSupplySettings1
        ' 
        ExtraSupplySettings1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ExtraSupplySettings1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ExtraSupplySettings1.Location = New Point(6, 344)
        ExtraSupplySettings1.Margin = New Padding(4)
        ExtraSupplySettings1.Name = "ExtraSupplySettings1"
        ExtraSupplySettings1.Size = New Size(990, 387)
        ExtraSupplySettings1.TabIndex = 3
        ' 
        ' GroupControl2
        ' 
        GroupControl2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl2.Appearance.Font = New Font("Tahoma", 10F)
        GroupControl2.Appearance.Options.UseFont = True
        GroupControl2.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControl2.AppearanceCaption.Options.UseFont = True
        GroupControl2.Controls.Add(LabelControl11)
        GroupControl2.Controls.Add(I_NextInspectionReason)
        GroupControl2.Controls.Add(LabelControl10)
        GroupControl2.Controls.Add(TextEditNextInspectionWhen)
        GroupControl2.Location = New Point(6, 4)
        GroupControl2.Margin = New Padding(4)
        GroupControl2.Name = "GroupControl2"
        GroupControl2.Size = New Size(990, 179)
        GroupControl2.TabIndex = 11
        GroupControl2.Text = "SECTION H: RECOMMENDATION FOR NEXT INSPECTION"
        ' 
        ' LabelControl11
        ' 
        LabelControl11.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl11.Appearance.Options.UseFont = True
        LabelControl11.Location = New Point(9, 79)
        LabelControl11.Margin = New Padding(4)
        LabelControl11.Name = "LabelControl11"
        LabelControl11.Size = New Size(117, 13)
        LabelControl11.TabIndex = 78
        LabelControl11.Text = "for the following reasons:"
        ' 
        ' I_NextInspectionReason
        ' 
        I_NextInspectionReason.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        I_NextInspectionReason.Location = New Point(6, 100)
        I_NextInspectionReason.Margin = New Padding(4)
        I_NextInspectionReason.Name = "I_NextInspectionReason"
        I_NextInspectionReason.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        I_NextInspectionReason.Properties.Appearance.Options.UseFont = True
        I_NextInspectionReason.Size = New Size(967, 73)
        I_NextInspectionReason.TabIndex = 76
        ' 
        ' LabelControl10
        ' 
        LabelControl10.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl10.Appearance.Options.UseFont = True
        LabelControl10.Location = New Point(9, 32)
        LabelControl10.Margin = New Padding(4)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New Size(608, 13)
        LabelControl10.TabIndex = 42
        LabelControl10.Text = "Subject to the necessary remedial action being taken, I/We recommend that the ins" & "tallation is further inspected and tested before"
        ' 
        ' TextEditNextInspectionWhen
        ' 
        TextEditNextInspectionWhen.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditNextInspectionWhen.Location = New Point(9, 53)
        TextEditNextInspectionWhen.Margin = New Padding(4)
        TextEditNextInspectionWhen.Name = "TextEditNextInspectionWhen"
        TextEditNextInspectionWhen.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditNextInspectionWhen.Properties.Appearance.Options.UseFont = True
        TextEditNextInspectionWhen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        TextEditNextInspectionWhen.Properties.Items.AddRange(New Object() {"10 Years", "10 Years or change of tenant/owner", "5 Years", "5 Years or change of tenant/owner", "4 Years", "4 Years or change of tenant/owner", "3 Years", "2 Years", "18 Months", "12 Months", "6 Months", "3 Months", "2 Months", "6 Weeks", "5 Weeks", "4 Weeks", "3 Weeks", "2 Weeks", "1 Week"})
        TextEditNextInspectionWhen.Size = New Size(964, 20)
        TextEditNextInspectionWhen.TabIndex = 77
        ' 
        ' EICR_Page3_26
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControl2)
        Controls.Add(ExtraSupplySettings1)
        Controls.Add(GroupControl1)
        Controls.Add(GroupControl4)
        Margin = New Padding(4)
        MinimumSize = New Size(1000, 1366)
        Name = "EICR_Page3_26"
        Size = New Size(1000, 1366)
        CType(GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl4.ResumeLayout(False)
        GroupControl4.PerformLayout()
        CType(Inspection_tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspection_reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspection_postcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(J_Tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(J_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(J_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(J_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        CType(TextEditRCDkA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchRCDType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxLightning.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxGas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxStractural.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxOil.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxWater.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxBondingContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxBondinigEarthContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditOtherBonding.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditBondingCSA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditBondingEarthingCSA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditBondingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditBondingEarthingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(MainSwitchRCDmSat1xIDn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(MainSwitchRCDmS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchRCDIdn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditSupplyConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditSupplyConductorCSA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchVoltage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchSetting.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditMainSwitchRating.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchPoles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditMainSwitchBSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditElectrodeMethidMeasurement.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Panel7.ResumeLayout(False)
        Panel7.PerformLayout()
        CType(TextEditElectrodeLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditElectrodeResistance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditElectrodeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        PanelMaxDemand.ResumeLayout(False)
        PanelMaxDemand.PerformLayout()
        CType(TextEditMaxDemand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        CType(ComboBoxEditProterctiveMeasurementsForShock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        GroupControl2.PerformLayout()
        CType(I_NextInspectionReason.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditNextInspectionWhen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

End Class
