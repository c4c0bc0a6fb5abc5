Partial Class ElectricalInstalltionCertifiacatePage2
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GroupControlDesign = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButtonDesign1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_1_Tel = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_1_Reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_1_PostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_1 = New DevExpress.XtraEditors.TextEdit()
        Me.Design_1_Address = New DevExpress.XtraEditors.MemoEdit()
        Me.PanelDesign = New System.Windows.Forms.Panel()
        Me.SimpleButtonInspectionTesting = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonConstruction = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonDesign2 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspection_tel = New DevExpress.XtraEditors.TextEdit()
        Me.Design_2_Address = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_2 = New DevExpress.XtraEditors.TextEdit()
        Me.Inspection_reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspection_postcode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_2_PostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Me.Design_2_Reg = New DevExpress.XtraEditors.TextEdit()
        Me.Inspection = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspection_address = New DevExpress.XtraEditors.MemoEdit()
        Me.Design_2_Tel = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.Construction_address = New DevExpress.XtraEditors.MemoEdit()
        Me.Construction_tel = New DevExpress.XtraEditors.TextEdit()
        Me.Construction = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.Construction_reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.Construction_postcode = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControlComments = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.TextboxComments = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControlParticulars = New DevExpress.XtraEditors.GroupControl()
        Me.ComboBoxEditMainSwitchRCDType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxLightning = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxGas = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxStractural = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxOil = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxWater = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxBondingContinuity = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxBondinigEarthContinuity = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextEditOtherBonding = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl93 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl92 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl91 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl90 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl89 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl88 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl87 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl86 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl85 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditBondingCSA = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl84 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditBondingEarthingCSA = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl81 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditBondingConductorMaterial = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl79 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl80 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditBondingEarthingConductorMaterial = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl78 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl77 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl76 = New DevExpress.XtraEditors.LabelControl()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MainSwitchRCDmSat1xIDn = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl75 = New DevExpress.XtraEditors.LabelControl()
        Me.MainSwitchRCDmS = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl73 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditMainSwitchRCDIdn = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl69 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl68 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditSupplyConductorMaterial = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditSupplyConductorCSA = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditMainSwitchVoltage = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditMainSwitchSetting = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl62 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl59 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditMainSwitchRating = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditMainSwitchPoles = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditMainSwitchBSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditProterctiveMeasurementsForShock = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadioButtonMaxDemandInKVA = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMaxDemandInAmperes = New System.Windows.Forms.RadioButton()
        Me.TextEditMaxDemand = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditElectrodeMethidMeasurement = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.RadioButtonMeansOfEarthingDistributor = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMeansOfEarthingElectrode = New System.Windows.Forms.RadioButton()
        Me.LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditElectrodeLocation = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditElectrodeResistance = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl70 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditElectrodeType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ExtraSupplySettings1 = New ExtraSupplySettings_26()
        CType(Me.GroupControlDesign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlDesign.SuspendLayout()
        CType(Me.Design_1_Tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDesign.SuspendLayout()
        CType(Me.Inspection_tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_2_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspection_reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspection_postcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_2_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_2_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspection_address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_2_Tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Construction_address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Construction_tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Construction.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Construction_reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Construction_postcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlComments.SuspendLayout()
        CType(Me.TextboxComments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlParticulars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlParticulars.SuspendLayout()
        CType(Me.ComboBoxEditMainSwitchRCDType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxLightning.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxGas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxStractural.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxOil.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxWater.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxBondingContinuity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxBondinigEarthContinuity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditOtherBonding.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditBondingCSA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditBondingEarthingCSA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditBondingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditBondingEarthingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainSwitchRCDmSat1xIDn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainSwitchRCDmS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditMainSwitchRCDIdn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditSupplyConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditSupplyConductorCSA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditMainSwitchVoltage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditMainSwitchSetting.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditMainSwitchRating.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditMainSwitchPoles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditMainSwitchBSEN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditProterctiveMeasurementsForShock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.TextEditMaxDemand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditElectrodeMethidMeasurement.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.TextEditElectrodeLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditElectrodeResistance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditElectrodeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlDesign
        '
        Me.GroupControlDesign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlDesign.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlDesign.AppearanceCaption.Options.UseFont = True
        Me.GroupControlDesign.Controls.Add(Me.SimpleButtonDesign1)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl24)
        Me.GroupControlDesign.Controls.Add(Me.Design_1_Tel)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl36)
        Me.GroupControlDesign.Controls.Add(Me.Design_1_Reg)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl35)
        Me.GroupControlDesign.Controls.Add(Me.Design_1_PostCode)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl32)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl33)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl34)
        Me.GroupControlDesign.Controls.Add(Me.Design_1)
        Me.GroupControlDesign.Controls.Add(Me.Design_1_Address)
        Me.GroupControlDesign.Controls.Add(Me.PanelDesign)
        Me.GroupControlDesign.Location = New System.Drawing.Point(4, 4)
        Me.GroupControlDesign.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlDesign.Name = "GroupControlDesign"
        Me.GroupControlDesign.Size = New System.Drawing.Size(992, 560)
        Me.GroupControlDesign.TabIndex = 0
        Me.GroupControlDesign.Text = "PARTICULARS OF SIGNATORIES TO THE ELECTRICAL INSTALLATION CERTIFICATE"
        '
        'SimpleButtonDesign1
        '
        Me.SimpleButtonDesign1.Location = New System.Drawing.Point(9, 74)
        Me.SimpleButtonDesign1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonDesign1.Name = "SimpleButtonDesign1"
        Me.SimpleButtonDesign1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonDesign1.TabIndex = 45
        Me.SimpleButtonDesign1.TabStop = False
        Me.SimpleButtonDesign1.Text = "..."
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.Location = New System.Drawing.Point(9, 47)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl24.TabIndex = 10
        Me.LabelControl24.Text = "DESIGN (1)"
        '
        'Design_1_Tel
        '
        Me.Design_1_Tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_1_Tel.Location = New System.Drawing.Point(813, 129)
        Me.Design_1_Tel.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_1_Tel.Name = "Design_1_Tel"
        Me.Design_1_Tel.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_1_Tel.Properties.Appearance.Options.UseFont = True
        Me.Design_1_Tel.Size = New System.Drawing.Size(172, 20)
        Me.Design_1_Tel.TabIndex = 9
        '
        'LabelControl36
        '
        Me.LabelControl36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl36.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl36.Appearance.Options.UseFont = True
        Me.LabelControl36.Location = New System.Drawing.Point(674, 133)
        Me.LabelControl36.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl36.TabIndex = 8
        Me.LabelControl36.Text = "Telephone Number"
        '
        'Design_1_Reg
        '
        Me.Design_1_Reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_1_Reg.Location = New System.Drawing.Point(813, 75)
        Me.Design_1_Reg.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_1_Reg.Name = "Design_1_Reg"
        Me.Design_1_Reg.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_1_Reg.Properties.Appearance.Options.UseFont = True
        Me.Design_1_Reg.Size = New System.Drawing.Size(172, 20)
        Me.Design_1_Reg.TabIndex = 7
        '
        'LabelControl35
        '
        Me.LabelControl35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl35.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl35.Appearance.Options.UseFont = True
        Me.LabelControl35.Location = New System.Drawing.Point(674, 75)
        Me.LabelControl35.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New System.Drawing.Size(96, 26)
        Me.LabelControl35.TabIndex = 6
        Me.LabelControl35.Text = "Registration Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable)"
        '
        'Design_1_PostCode
        '
        Me.Design_1_PostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_1_PostCode.Location = New System.Drawing.Point(574, 129)
        Me.Design_1_PostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_1_PostCode.Name = "Design_1_PostCode"
        Me.Design_1_PostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_1_PostCode.Properties.Appearance.Options.UseFont = True
        Me.Design_1_PostCode.Size = New System.Drawing.Size(84, 20)
        Me.Design_1_PostCode.TabIndex = 5
        '
        'LabelControl32
        '
        Me.LabelControl32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl32.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl32.Appearance.Options.UseFont = True
        Me.LabelControl32.Location = New System.Drawing.Point(508, 133)
        Me.LabelControl32.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl32.TabIndex = 4
        Me.LabelControl32.Text = "Postcode"
        '
        'LabelControl33
        '
        Me.LabelControl33.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl33.Appearance.Options.UseFont = True
        Me.LabelControl33.Location = New System.Drawing.Point(142, 79)
        Me.LabelControl33.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl33.TabIndex = 3
        Me.LabelControl33.Text = "Address"
        '
        'LabelControl34
        '
        Me.LabelControl34.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl34.Appearance.Options.UseFont = True
        Me.LabelControl34.Location = New System.Drawing.Point(142, 47)
        Me.LabelControl34.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl34.TabIndex = 1
        Me.LabelControl34.Text = "Trading Title"
        '
        'Design_1
        '
        Me.Design_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_1.Location = New System.Drawing.Point(231, 43)
        Me.Design_1.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_1.Name = "Design_1"
        Me.Design_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_1.Properties.Appearance.Options.UseFont = True
        Me.Design_1.Size = New System.Drawing.Size(754, 20)
        Me.Design_1.TabIndex = 0
        '
        'Design_1_Address
        '
        Me.Design_1_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_1_Address.Location = New System.Drawing.Point(231, 75)
        Me.Design_1_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_1_Address.Name = "Design_1_Address"
        Me.Design_1_Address.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_1_Address.Properties.Appearance.Options.UseFont = True
        Me.Design_1_Address.Size = New System.Drawing.Size(427, 47)
        Me.Design_1_Address.TabIndex = 2
        '
        'PanelDesign
        '
        Me.PanelDesign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelDesign.Controls.Add(Me.SimpleButtonInspectionTesting)
        Me.PanelDesign.Controls.Add(Me.SimpleButtonConstruction)
        Me.PanelDesign.Controls.Add(Me.SimpleButtonDesign2)
        Me.PanelDesign.Controls.Add(Me.LabelControl42)
        Me.PanelDesign.Controls.Add(Me.LabelControl25)
        Me.PanelDesign.Controls.Add(Me.Inspection_tel)
        Me.PanelDesign.Controls.Add(Me.Design_2_Address)
        Me.PanelDesign.Controls.Add(Me.LabelControl43)
        Me.PanelDesign.Controls.Add(Me.Design_2)
        Me.PanelDesign.Controls.Add(Me.Inspection_reg)
        Me.PanelDesign.Controls.Add(Me.LabelControl30)
        Me.PanelDesign.Controls.Add(Me.LabelControl44)
        Me.PanelDesign.Controls.Add(Me.LabelControl29)
        Me.PanelDesign.Controls.Add(Me.Inspection_postcode)
        Me.PanelDesign.Controls.Add(Me.LabelControl28)
        Me.PanelDesign.Controls.Add(Me.LabelControl45)
        Me.PanelDesign.Controls.Add(Me.Design_2_PostCode)
        Me.PanelDesign.Controls.Add(Me.LabelControl46)
        Me.PanelDesign.Controls.Add(Me.LabelControl27)
        Me.PanelDesign.Controls.Add(Me.LabelControl47)
        Me.PanelDesign.Controls.Add(Me.Design_2_Reg)
        Me.PanelDesign.Controls.Add(Me.Inspection)
        Me.PanelDesign.Controls.Add(Me.LabelControl26)
        Me.PanelDesign.Controls.Add(Me.Inspection_address)
        Me.PanelDesign.Controls.Add(Me.Design_2_Tel)
        Me.PanelDesign.Controls.Add(Me.LabelControl31)
        Me.PanelDesign.Controls.Add(Me.Construction_address)
        Me.PanelDesign.Controls.Add(Me.Construction_tel)
        Me.PanelDesign.Controls.Add(Me.Construction)
        Me.PanelDesign.Controls.Add(Me.LabelControl37)
        Me.PanelDesign.Controls.Add(Me.LabelControl41)
        Me.PanelDesign.Controls.Add(Me.Construction_reg)
        Me.PanelDesign.Controls.Add(Me.LabelControl40)
        Me.PanelDesign.Controls.Add(Me.LabelControl38)
        Me.PanelDesign.Controls.Add(Me.LabelControl39)
        Me.PanelDesign.Controls.Add(Me.Construction_postcode)
        Me.PanelDesign.Location = New System.Drawing.Point(5, 161)
        Me.PanelDesign.Name = "PanelDesign"
        Me.PanelDesign.Size = New System.Drawing.Size(982, 394)
        Me.PanelDesign.TabIndex = 44
        '
        'SimpleButtonInspectionTesting
        '
        Me.SimpleButtonInspectionTesting.Location = New System.Drawing.Point(4, 316)
        Me.SimpleButtonInspectionTesting.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonInspectionTesting.Name = "SimpleButtonInspectionTesting"
        Me.SimpleButtonInspectionTesting.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonInspectionTesting.TabIndex = 48
        Me.SimpleButtonInspectionTesting.TabStop = False
        Me.SimpleButtonInspectionTesting.Text = "..."
        '
        'SimpleButtonConstruction
        '
        Me.SimpleButtonConstruction.Location = New System.Drawing.Point(4, 175)
        Me.SimpleButtonConstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonConstruction.Name = "SimpleButtonConstruction"
        Me.SimpleButtonConstruction.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonConstruction.TabIndex = 47
        Me.SimpleButtonConstruction.TabStop = False
        Me.SimpleButtonConstruction.Text = "..."
        '
        'SimpleButtonDesign2
        '
        Me.SimpleButtonDesign2.Location = New System.Drawing.Point(4, 47)
        Me.SimpleButtonDesign2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonDesign2.Name = "SimpleButtonDesign2"
        Me.SimpleButtonDesign2.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonDesign2.TabIndex = 46
        Me.SimpleButtonDesign2.TabStop = False
        Me.SimpleButtonDesign2.Text = "..."
        '
        'LabelControl42
        '
        Me.LabelControl42.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl42.Appearance.Options.UseFont = True
        Me.LabelControl42.Location = New System.Drawing.Point(4, 276)
        Me.LabelControl42.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(73, 26)
        Me.LabelControl42.TabIndex = 43
        Me.LabelControl42.Text = "INSPECTION" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AND TESTING"
        '
        'LabelControl25
        '
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.Location = New System.Drawing.Point(4, 24)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl25.TabIndex = 21
        Me.LabelControl25.Text = "DESIGN (2)"
        '
        'Inspection_tel
        '
        Me.Inspection_tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_tel.Location = New System.Drawing.Point(808, 359)
        Me.Inspection_tel.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_tel.Name = "Inspection_tel"
        Me.Inspection_tel.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspection_tel.Properties.Appearance.Options.UseFont = True
        Me.Inspection_tel.Size = New System.Drawing.Size(172, 20)
        Me.Inspection_tel.TabIndex = 42
        '
        'Design_2_Address
        '
        Me.Design_2_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_2_Address.Location = New System.Drawing.Point(226, 52)
        Me.Design_2_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_2_Address.Name = "Design_2_Address"
        Me.Design_2_Address.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_2_Address.Properties.Appearance.Options.UseFont = True
        Me.Design_2_Address.Size = New System.Drawing.Size(427, 47)
        Me.Design_2_Address.TabIndex = 13
        '
        'LabelControl43
        '
        Me.LabelControl43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl43.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl43.Appearance.Options.UseFont = True
        Me.LabelControl43.Location = New System.Drawing.Point(669, 362)
        Me.LabelControl43.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl43.TabIndex = 41
        Me.LabelControl43.Text = "Telephone Number"
        '
        'Design_2
        '
        Me.Design_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_2.Location = New System.Drawing.Point(226, 20)
        Me.Design_2.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_2.Name = "Design_2"
        Me.Design_2.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_2.Properties.Appearance.Options.UseFont = True
        Me.Design_2.Size = New System.Drawing.Size(754, 20)
        Me.Design_2.TabIndex = 11
        '
        'Inspection_reg
        '
        Me.Inspection_reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_reg.Location = New System.Drawing.Point(808, 304)
        Me.Inspection_reg.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_reg.Name = "Inspection_reg"
        Me.Inspection_reg.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspection_reg.Properties.Appearance.Options.UseFont = True
        Me.Inspection_reg.Size = New System.Drawing.Size(172, 20)
        Me.Inspection_reg.TabIndex = 40
        '
        'LabelControl30
        '
        Me.LabelControl30.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl30.Appearance.Options.UseFont = True
        Me.LabelControl30.Location = New System.Drawing.Point(137, 24)
        Me.LabelControl30.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl30.TabIndex = 12
        Me.LabelControl30.Text = "Trading Title"
        '
        'LabelControl44
        '
        Me.LabelControl44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl44.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl44.Appearance.Options.UseFont = True
        Me.LabelControl44.Location = New System.Drawing.Point(669, 304)
        Me.LabelControl44.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(96, 26)
        Me.LabelControl44.TabIndex = 39
        Me.LabelControl44.Text = "Registration Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable)"
        '
        'LabelControl29
        '
        Me.LabelControl29.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl29.Appearance.Options.UseFont = True
        Me.LabelControl29.Location = New System.Drawing.Point(137, 56)
        Me.LabelControl29.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl29.TabIndex = 14
        Me.LabelControl29.Text = "Address"
        '
        'Inspection_postcode
        '
        Me.Inspection_postcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_postcode.Location = New System.Drawing.Point(569, 359)
        Me.Inspection_postcode.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_postcode.Name = "Inspection_postcode"
        Me.Inspection_postcode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspection_postcode.Properties.Appearance.Options.UseFont = True
        Me.Inspection_postcode.Size = New System.Drawing.Size(84, 20)
        Me.Inspection_postcode.TabIndex = 38
        '
        'LabelControl28
        '
        Me.LabelControl28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl28.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl28.Appearance.Options.UseFont = True
        Me.LabelControl28.Location = New System.Drawing.Point(503, 110)
        Me.LabelControl28.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl28.TabIndex = 15
        Me.LabelControl28.Text = "Postcode"
        '
        'LabelControl45
        '
        Me.LabelControl45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl45.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl45.Appearance.Options.UseFont = True
        Me.LabelControl45.Location = New System.Drawing.Point(503, 362)
        Me.LabelControl45.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl45.TabIndex = 37
        Me.LabelControl45.Text = "Postcode"
        '
        'Design_2_PostCode
        '
        Me.Design_2_PostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_2_PostCode.Location = New System.Drawing.Point(569, 106)
        Me.Design_2_PostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_2_PostCode.Name = "Design_2_PostCode"
        Me.Design_2_PostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_2_PostCode.Properties.Appearance.Options.UseFont = True
        Me.Design_2_PostCode.Size = New System.Drawing.Size(84, 20)
        Me.Design_2_PostCode.TabIndex = 16
        '
        'LabelControl46
        '
        Me.LabelControl46.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl46.Appearance.Options.UseFont = True
        Me.LabelControl46.Location = New System.Drawing.Point(137, 307)
        Me.LabelControl46.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl46.TabIndex = 36
        Me.LabelControl46.Text = "Address"
        '
        'LabelControl27
        '
        Me.LabelControl27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl27.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl27.Appearance.Options.UseFont = True
        Me.LabelControl27.Location = New System.Drawing.Point(669, 52)
        Me.LabelControl27.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(96, 26)
        Me.LabelControl27.TabIndex = 17
        Me.LabelControl27.Text = "Registration Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable)"
        '
        'LabelControl47
        '
        Me.LabelControl47.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl47.Appearance.Options.UseFont = True
        Me.LabelControl47.Location = New System.Drawing.Point(137, 275)
        Me.LabelControl47.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl47.TabIndex = 34
        Me.LabelControl47.Text = "Trading Title"
        '
        'Design_2_Reg
        '
        Me.Design_2_Reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_2_Reg.Location = New System.Drawing.Point(808, 52)
        Me.Design_2_Reg.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_2_Reg.Name = "Design_2_Reg"
        Me.Design_2_Reg.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_2_Reg.Properties.Appearance.Options.UseFont = True
        Me.Design_2_Reg.Size = New System.Drawing.Size(172, 20)
        Me.Design_2_Reg.TabIndex = 18
        '
        'Inspection
        '
        Me.Inspection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection.Location = New System.Drawing.Point(226, 272)
        Me.Inspection.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection.Name = "Inspection"
        Me.Inspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspection.Properties.Appearance.Options.UseFont = True
        Me.Inspection.Size = New System.Drawing.Size(754, 20)
        Me.Inspection.TabIndex = 33
        '
        'LabelControl26
        '
        Me.LabelControl26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(669, 110)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl26.TabIndex = 19
        Me.LabelControl26.Text = "Telephone Number"
        '
        'Inspection_address
        '
        Me.Inspection_address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_address.Location = New System.Drawing.Point(226, 304)
        Me.Inspection_address.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_address.Name = "Inspection_address"
        Me.Inspection_address.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspection_address.Properties.Appearance.Options.UseFont = True
        Me.Inspection_address.Size = New System.Drawing.Size(427, 47)
        Me.Inspection_address.TabIndex = 35
        '
        'Design_2_Tel
        '
        Me.Design_2_Tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_2_Tel.Location = New System.Drawing.Point(808, 106)
        Me.Design_2_Tel.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_2_Tel.Name = "Design_2_Tel"
        Me.Design_2_Tel.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_2_Tel.Properties.Appearance.Options.UseFont = True
        Me.Design_2_Tel.Size = New System.Drawing.Size(172, 20)
        Me.Design_2_Tel.TabIndex = 20
        '
        'LabelControl31
        '
        Me.LabelControl31.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl31.Appearance.Options.UseFont = True
        Me.LabelControl31.Location = New System.Drawing.Point(4, 152)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(86, 13)
        Me.LabelControl31.TabIndex = 32
        Me.LabelControl31.Text = "CONSTRUCTION"
        '
        'Construction_address
        '
        Me.Construction_address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Construction_address.Location = New System.Drawing.Point(226, 180)
        Me.Construction_address.Margin = New System.Windows.Forms.Padding(4)
        Me.Construction_address.Name = "Construction_address"
        Me.Construction_address.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Construction_address.Properties.Appearance.Options.UseFont = True
        Me.Construction_address.Size = New System.Drawing.Size(427, 47)
        Me.Construction_address.TabIndex = 24
        '
        'Construction_tel
        '
        Me.Construction_tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Construction_tel.Location = New System.Drawing.Point(808, 234)
        Me.Construction_tel.Margin = New System.Windows.Forms.Padding(4)
        Me.Construction_tel.Name = "Construction_tel"
        Me.Construction_tel.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Construction_tel.Properties.Appearance.Options.UseFont = True
        Me.Construction_tel.Size = New System.Drawing.Size(172, 20)
        Me.Construction_tel.TabIndex = 31
        '
        'Construction
        '
        Me.Construction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Construction.Location = New System.Drawing.Point(226, 148)
        Me.Construction.Margin = New System.Windows.Forms.Padding(4)
        Me.Construction.Name = "Construction"
        Me.Construction.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Construction.Properties.Appearance.Options.UseFont = True
        Me.Construction.Size = New System.Drawing.Size(754, 20)
        Me.Construction.TabIndex = 22
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New System.Drawing.Point(669, 238)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl37.TabIndex = 30
        Me.LabelControl37.Text = "Telephone Number"
        '
        'LabelControl41
        '
        Me.LabelControl41.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl41.Appearance.Options.UseFont = True
        Me.LabelControl41.Location = New System.Drawing.Point(137, 151)
        Me.LabelControl41.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl41.TabIndex = 23
        Me.LabelControl41.Text = "Trading Title"
        '
        'Construction_reg
        '
        Me.Construction_reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Construction_reg.Location = New System.Drawing.Point(808, 180)
        Me.Construction_reg.Margin = New System.Windows.Forms.Padding(4)
        Me.Construction_reg.Name = "Construction_reg"
        Me.Construction_reg.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Construction_reg.Properties.Appearance.Options.UseFont = True
        Me.Construction_reg.Size = New System.Drawing.Size(172, 20)
        Me.Construction_reg.TabIndex = 29
        '
        'LabelControl40
        '
        Me.LabelControl40.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl40.Appearance.Options.UseFont = True
        Me.LabelControl40.Location = New System.Drawing.Point(137, 183)
        Me.LabelControl40.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl40.TabIndex = 25
        Me.LabelControl40.Text = "Address"
        '
        'LabelControl38
        '
        Me.LabelControl38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl38.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl38.Appearance.Options.UseFont = True
        Me.LabelControl38.Location = New System.Drawing.Point(669, 180)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(96, 26)
        Me.LabelControl38.TabIndex = 28
        Me.LabelControl38.Text = "Registration Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable)"
        '
        'LabelControl39
        '
        Me.LabelControl39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl39.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.Location = New System.Drawing.Point(503, 238)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl39.TabIndex = 26
        Me.LabelControl39.Text = "Postcode"
        '
        'Construction_postcode
        '
        Me.Construction_postcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Construction_postcode.Location = New System.Drawing.Point(569, 234)
        Me.Construction_postcode.Margin = New System.Windows.Forms.Padding(4)
        Me.Construction_postcode.Name = "Construction_postcode"
        Me.Construction_postcode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Construction_postcode.Properties.Appearance.Options.UseFont = True
        Me.Construction_postcode.Size = New System.Drawing.Size(84, 20)
        Me.Construction_postcode.TabIndex = 27
        '
        'GroupControlComments
        '
        Me.GroupControlComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlComments.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlComments.AppearanceCaption.Options.UseFont = True
        Me.GroupControlComments.Controls.Add(Me.LabelControl8)
        Me.GroupControlComments.Controls.Add(Me.TextboxComments)
        Me.GroupControlComments.Location = New System.Drawing.Point(4, 1546)
        Me.GroupControlComments.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlComments.Name = "GroupControlComments"
        Me.GroupControlComments.Size = New System.Drawing.Size(992, 79)
        Me.GroupControlComments.TabIndex = 5
        Me.GroupControlComments.Text = "COMMENTS ON EXISTING INSTALLATION"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(7, 26)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl8.TabIndex = 3
        Me.LabelControl8.Text = "Comments"
        '
        'TextboxComments
        '
        Me.TextboxComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextboxComments.Location = New System.Drawing.Point(144, 24)
        Me.TextboxComments.Margin = New System.Windows.Forms.Padding(4)
        Me.TextboxComments.Name = "TextboxComments"
        Me.TextboxComments.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextboxComments.Properties.Appearance.Options.UseFont = True
        Me.TextboxComments.Size = New System.Drawing.Size(841, 48)
        Me.TextboxComments.TabIndex = 2
        '
        'GroupControlParticulars
        '
        Me.GroupControlParticulars.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlParticulars.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlParticulars.AppearanceCaption.Options.UseFont = True
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditMainSwitchRCDType)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl1)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxLightning)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxGas)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxStractural)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxOil)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxWater)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxBondingContinuity)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxBondinigEarthContinuity)
        Me.GroupControlParticulars.Controls.Add(Me.Label6)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditOtherBonding)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl93)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl92)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl91)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl90)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl89)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl88)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl87)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl86)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl85)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditBondingCSA)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl84)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditBondingEarthingCSA)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl81)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditBondingConductorMaterial)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl79)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl80)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditBondingEarthingConductorMaterial)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl78)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl77)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl76)
        Me.GroupControlParticulars.Controls.Add(Me.Label5)
        Me.GroupControlParticulars.Controls.Add(Me.Label4)
        Me.GroupControlParticulars.Controls.Add(Me.Label3)
        Me.GroupControlParticulars.Controls.Add(Me.Label2)
        Me.GroupControlParticulars.Controls.Add(Me.Label1)
        Me.GroupControlParticulars.Controls.Add(Me.MainSwitchRCDmSat1xIDn)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl75)
        Me.GroupControlParticulars.Controls.Add(Me.MainSwitchRCDmS)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl73)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditMainSwitchRCDIdn)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl69)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl68)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditSupplyConductorMaterial)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl66)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditSupplyConductorCSA)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl65)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl63)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditMainSwitchVoltage)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl64)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl61)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditMainSwitchSetting)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl62)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl59)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditMainSwitchRating)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl60)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl58)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditMainSwitchPoles)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl57)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditMainSwitchBSEN)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl56)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditProterctiveMeasurementsForShock)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl55)
        Me.GroupControlParticulars.Controls.Add(Me.Panel4)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditMaxDemand)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl48)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditElectrodeMethidMeasurement)
        Me.GroupControlParticulars.Controls.Add(Me.Panel7)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl49)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl50)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditElectrodeLocation)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl51)
        Me.GroupControlParticulars.Controls.Add(Me.TextEditElectrodeResistance)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl52)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl53)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl54)
        Me.GroupControlParticulars.Controls.Add(Me.LabelControl70)
        Me.GroupControlParticulars.Controls.Add(Me.ComboBoxEditElectrodeType)
        Me.GroupControlParticulars.Location = New System.Drawing.Point(4, 945)
        Me.GroupControlParticulars.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlParticulars.Name = "GroupControlParticulars"
        Me.GroupControlParticulars.Size = New System.Drawing.Size(991, 593)
        Me.GroupControlParticulars.TabIndex = 4
        Me.GroupControlParticulars.Text = "PARTICULARS OF INSTALLATION REFERRED TO IN THE CERTIFICATE"
        '
        'ComboBoxEditMainSwitchRCDType
        '
        Me.ComboBoxEditMainSwitchRCDType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEditMainSwitchRCDType.Location = New System.Drawing.Point(844, 255)
        Me.ComboBoxEditMainSwitchRCDType.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchRCDType.Name = "ComboBoxEditMainSwitchRCDType"
        Me.ComboBoxEditMainSwitchRCDType.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchRCDType.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchRCDType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchRCDType.Properties.Items.AddRange(New Object() {"AC", "A", "F", "B", "B+", "N/A"})
        Me.ComboBoxEditMainSwitchRCDType.Size = New System.Drawing.Size(135, 20)
        Me.ComboBoxEditMainSwitchRCDType.TabIndex = 85
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(683, 258)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(50, 13)
        Me.LabelControl1.TabIndex = 131
        Me.LabelControl1.Text = "RCD Type"
        '
        'ComboBoxLightning
        '
        Me.ComboBoxLightning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLightning.Location = New System.Drawing.Point(862, 502)
        Me.ComboBoxLightning.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxLightning.Name = "ComboBoxLightning"
        Me.ComboBoxLightning.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxLightning.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxLightning.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxLightning.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxLightning.Size = New System.Drawing.Size(123, 20)
        Me.ComboBoxLightning.TabIndex = 126
        '
        'ComboBoxGas
        '
        Me.ComboBoxGas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxGas.Location = New System.Drawing.Point(862, 454)
        Me.ComboBoxGas.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxGas.Name = "ComboBoxGas"
        Me.ComboBoxGas.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxGas.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxGas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxGas.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxGas.Size = New System.Drawing.Size(123, 20)
        Me.ComboBoxGas.TabIndex = 124
        '
        'ComboBoxStractural
        '
        Me.ComboBoxStractural.Location = New System.Drawing.Point(668, 504)
        Me.ComboBoxStractural.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxStractural.Name = "ComboBoxStractural"
        Me.ComboBoxStractural.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxStractural.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxStractural.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxStractural.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxStractural.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxStractural.TabIndex = 122
        '
        'ComboBoxOil
        '
        Me.ComboBoxOil.Location = New System.Drawing.Point(668, 472)
        Me.ComboBoxOil.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxOil.Name = "ComboBoxOil"
        Me.ComboBoxOil.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxOil.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxOil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxOil.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxOil.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxOil.TabIndex = 120
        '
        'ComboBoxWater
        '
        Me.ComboBoxWater.Location = New System.Drawing.Point(668, 439)
        Me.ComboBoxWater.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxWater.Name = "ComboBoxWater"
        Me.ComboBoxWater.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxWater.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxWater.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxWater.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxWater.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxWater.TabIndex = 118
        '
        'ComboBoxBondingContinuity
        '
        Me.ComboBoxBondingContinuity.Location = New System.Drawing.Point(438, 545)
        Me.ComboBoxBondingContinuity.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxBondingContinuity.Name = "ComboBoxBondingContinuity"
        Me.ComboBoxBondingContinuity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxBondingContinuity.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxBondingContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxBondingContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxBondingContinuity.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxBondingContinuity.TabIndex = 107
        '
        'ComboBoxBondinigEarthContinuity
        '
        Me.ComboBoxBondinigEarthContinuity.Location = New System.Drawing.Point(438, 454)
        Me.ComboBoxBondinigEarthContinuity.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxBondinigEarthContinuity.Name = "ComboBoxBondinigEarthContinuity"
        Me.ComboBoxBondinigEarthContinuity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxBondinigEarthContinuity.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxBondinigEarthContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxBondinigEarthContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxBondinigEarthContinuity.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxBondinigEarthContinuity.TabIndex = 104
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(508, 409)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(2, 170)
        Me.Label6.TabIndex = 130
        Me.Label6.Text = "   "
        '
        'TextEditOtherBonding
        '
        Me.TextEditOtherBonding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditOtherBonding.Location = New System.Drawing.Point(668, 540)
        Me.TextEditOtherBonding.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditOtherBonding.Name = "TextEditOtherBonding"
        Me.TextEditOtherBonding.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditOtherBonding.Properties.Appearance.Options.UseFont = True
        Me.TextEditOtherBonding.Size = New System.Drawing.Size(317, 20)
        Me.TextEditOtherBonding.TabIndex = 129
        '
        'LabelControl93
        '
        Me.LabelControl93.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl93.Appearance.Options.UseFont = True
        Me.LabelControl93.Location = New System.Drawing.Point(520, 542)
        Me.LabelControl93.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl93.Name = "LabelControl93"
        Me.LabelControl93.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl93.TabIndex = 127
        Me.LabelControl93.Text = "To other service(s):"
        '
        'LabelControl92
        '
        Me.LabelControl92.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl92.Appearance.Options.UseFont = True
        Me.LabelControl92.Location = New System.Drawing.Point(767, 495)
        Me.LabelControl92.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl92.Name = "LabelControl92"
        Me.LabelControl92.Size = New System.Drawing.Size(55, 26)
        Me.LabelControl92.TabIndex = 125
        Me.LabelControl92.Text = "To lightning" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "protection:"
        '
        'LabelControl91
        '
        Me.LabelControl91.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl91.Appearance.Options.UseFont = True
        Me.LabelControl91.Location = New System.Drawing.Point(767, 435)
        Me.LabelControl91.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl91.Name = "LabelControl91"
        Me.LabelControl91.Size = New System.Drawing.Size(49, 39)
        Me.LabelControl91.TabIndex = 123
        Me.LabelControl91.Text = "To gas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pipes:"
        '
        'LabelControl90
        '
        Me.LabelControl90.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl90.Appearance.Options.UseFont = True
        Me.LabelControl90.Location = New System.Drawing.Point(519, 506)
        Me.LabelControl90.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl90.Name = "LabelControl90"
        Me.LabelControl90.Size = New System.Drawing.Size(87, 13)
        Me.LabelControl90.TabIndex = 121
        Me.LabelControl90.Text = "To structural steel:"
        '
        'LabelControl89
        '
        Me.LabelControl89.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl89.Appearance.Options.UseFont = True
        Me.LabelControl89.Location = New System.Drawing.Point(520, 466)
        Me.LabelControl89.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl89.Name = "LabelControl89"
        Me.LabelControl89.Size = New System.Drawing.Size(78, 26)
        Me.LabelControl89.TabIndex = 119
        Me.LabelControl89.Text = "To oil installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pipes:"
        '
        'LabelControl88
        '
        Me.LabelControl88.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl88.Appearance.Options.UseFont = True
        Me.LabelControl88.Location = New System.Drawing.Point(523, 427)
        Me.LabelControl88.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl88.Name = "LabelControl88"
        Me.LabelControl88.Size = New System.Drawing.Size(94, 26)
        Me.LabelControl88.TabIndex = 117
        Me.LabelControl88.Text = "To water installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pipes:"
        '
        'LabelControl87
        '
        Me.LabelControl87.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl87.Appearance.Options.UseFont = True
        Me.LabelControl87.Location = New System.Drawing.Point(546, 398)
        Me.LabelControl87.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl87.Name = "LabelControl87"
        Me.LabelControl87.Size = New System.Drawing.Size(191, 13)
        Me.LabelControl87.TabIndex = 116
        Me.LabelControl87.Text = "Bonding of extraneous-conductive parts "
        '
        'LabelControl86
        '
        Me.LabelControl86.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl86.Appearance.Options.UseFont = True
        Me.LabelControl86.Location = New System.Drawing.Point(312, 543)
        Me.LabelControl86.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl86.Name = "LabelControl86"
        Me.LabelControl86.Size = New System.Drawing.Size(85, 26)
        Me.LabelControl86.TabIndex = 114
        Me.LabelControl86.Text = "Connection/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "continuity verified:"
        '
        'LabelControl85
        '
        Me.LabelControl85.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl85.Appearance.Options.UseFont = True
        Me.LabelControl85.Location = New System.Drawing.Point(312, 454)
        Me.LabelControl85.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl85.Name = "LabelControl85"
        Me.LabelControl85.Size = New System.Drawing.Size(85, 26)
        Me.LabelControl85.TabIndex = 112
        Me.LabelControl85.Text = "Connection/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "continuity verified:"
        '
        'TextEditBondingCSA
        '
        Me.TextEditBondingCSA.Location = New System.Drawing.Point(142, 559)
        Me.TextEditBondingCSA.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditBondingCSA.Name = "TextEditBondingCSA"
        Me.TextEditBondingCSA.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditBondingCSA.Properties.Appearance.Options.UseFont = True
        Me.TextEditBondingCSA.Size = New System.Drawing.Size(105, 20)
        Me.TextEditBondingCSA.TabIndex = 106
        '
        'LabelControl84
        '
        Me.LabelControl84.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl84.Appearance.Options.UseFont = True
        Me.LabelControl84.Location = New System.Drawing.Point(15, 562)
        Me.LabelControl84.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl84.Name = "LabelControl84"
        Me.LabelControl84.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl84.TabIndex = 109
        Me.LabelControl84.Text = "csa (mm²)"
        '
        'TextEditBondingEarthingCSA
        '
        Me.TextEditBondingEarthingCSA.Location = New System.Drawing.Point(142, 471)
        Me.TextEditBondingEarthingCSA.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditBondingEarthingCSA.Name = "TextEditBondingEarthingCSA"
        Me.TextEditBondingEarthingCSA.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditBondingEarthingCSA.Properties.Appearance.Options.UseFont = True
        Me.TextEditBondingEarthingCSA.Size = New System.Drawing.Size(105, 20)
        Me.TextEditBondingEarthingCSA.TabIndex = 103
        '
        'LabelControl81
        '
        Me.LabelControl81.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl81.Appearance.Options.UseFont = True
        Me.LabelControl81.Location = New System.Drawing.Point(15, 474)
        Me.LabelControl81.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl81.Name = "LabelControl81"
        Me.LabelControl81.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl81.TabIndex = 106
        Me.LabelControl81.Text = "csa (mm²)"
        '
        'ComboBoxEditBondingConductorMaterial
        '
        Me.ComboBoxEditBondingConductorMaterial.Location = New System.Drawing.Point(144, 535)
        Me.ComboBoxEditBondingConductorMaterial.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditBondingConductorMaterial.Name = "ComboBoxEditBondingConductorMaterial"
        Me.ComboBoxEditBondingConductorMaterial.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditBondingConductorMaterial.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditBondingConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditBondingConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        Me.ComboBoxEditBondingConductorMaterial.Size = New System.Drawing.Size(103, 20)
        Me.ComboBoxEditBondingConductorMaterial.TabIndex = 105
        '
        'LabelControl79
        '
        Me.LabelControl79.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl79.Appearance.Options.UseFont = True
        Me.LabelControl79.Location = New System.Drawing.Point(14, 538)
        Me.LabelControl79.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl79.Name = "LabelControl79"
        Me.LabelControl79.Size = New System.Drawing.Size(88, 13)
        Me.LabelControl79.TabIndex = 104
        Me.LabelControl79.Text = "Conductor material"
        '
        'LabelControl80
        '
        Me.LabelControl80.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl80.Appearance.Options.UseFont = True
        Me.LabelControl80.Location = New System.Drawing.Point(12, 512)
        Me.LabelControl80.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl80.Name = "LabelControl80"
        Me.LabelControl80.Size = New System.Drawing.Size(173, 13)
        Me.LabelControl80.TabIndex = 103
        Me.LabelControl80.Text = "Main protective bonding conductors "
        '
        'ComboBoxEditBondingEarthingConductorMaterial
        '
        Me.ComboBoxEditBondingEarthingConductorMaterial.Location = New System.Drawing.Point(144, 447)
        Me.ComboBoxEditBondingEarthingConductorMaterial.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditBondingEarthingConductorMaterial.Name = "ComboBoxEditBondingEarthingConductorMaterial"
        Me.ComboBoxEditBondingEarthingConductorMaterial.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditBondingEarthingConductorMaterial.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditBondingEarthingConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditBondingEarthingConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        Me.ComboBoxEditBondingEarthingConductorMaterial.Size = New System.Drawing.Size(103, 20)
        Me.ComboBoxEditBondingEarthingConductorMaterial.TabIndex = 102
        '
        'LabelControl78
        '
        Me.LabelControl78.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl78.Appearance.Options.UseFont = True
        Me.LabelControl78.Location = New System.Drawing.Point(14, 451)
        Me.LabelControl78.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl78.Name = "LabelControl78"
        Me.LabelControl78.Size = New System.Drawing.Size(88, 13)
        Me.LabelControl78.TabIndex = 101
        Me.LabelControl78.Text = "Conductor material"
        '
        'LabelControl77
        '
        Me.LabelControl77.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl77.Appearance.Options.UseFont = True
        Me.LabelControl77.Location = New System.Drawing.Point(12, 425)
        Me.LabelControl77.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl77.Name = "LabelControl77"
        Me.LabelControl77.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl77.TabIndex = 100
        Me.LabelControl77.Text = "Earthing conductor"
        '
        'LabelControl76
        '
        Me.LabelControl76.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl76.Appearance.Options.UseFont = True
        Me.LabelControl76.Location = New System.Drawing.Point(12, 398)
        Me.LabelControl76.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl76.Name = "LabelControl76"
        Me.LabelControl76.Size = New System.Drawing.Size(213, 13)
        Me.LabelControl76.TabIndex = 99
        Me.LabelControl76.Text = "Earthing and Protective Bonding Conductors "
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(10, 388)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(969, 2)
        Me.Label5.TabIndex = 98
        Me.Label5.Text = "   "
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(7, 225)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(972, 2)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "   "
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(7, 164)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(972, 2)
        Me.Label3.TabIndex = 96
        Me.Label3.Text = "   "
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(670, 245)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(3, 123)
        Me.Label2.TabIndex = 95
        Me.Label2.Text = "   "
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(162, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(3, 123)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "   "
        '
        'MainSwitchRCDmSat1xIDn
        '
        Me.MainSwitchRCDmSat1xIDn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainSwitchRCDmSat1xIDn.Location = New System.Drawing.Point(844, 351)
        Me.MainSwitchRCDmSat1xIDn.Margin = New System.Windows.Forms.Padding(4)
        Me.MainSwitchRCDmSat1xIDn.Name = "MainSwitchRCDmSat1xIDn"
        Me.MainSwitchRCDmSat1xIDn.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MainSwitchRCDmSat1xIDn.Properties.Appearance.Options.UseFont = True
        Me.MainSwitchRCDmSat1xIDn.Size = New System.Drawing.Size(135, 20)
        Me.MainSwitchRCDmSat1xIDn.TabIndex = 93
        '
        'LabelControl75
        '
        Me.LabelControl75.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl75.Appearance.Options.UseFont = True
        Me.LabelControl75.Location = New System.Drawing.Point(683, 354)
        Me.LabelControl75.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl75.Name = "LabelControl75"
        Me.LabelControl75.Size = New System.Drawing.Size(138, 13)
        Me.LabelControl75.TabIndex = 91
        Me.LabelControl75.Text = "Measured operating time (ms)"
        '
        'MainSwitchRCDmS
        '
        Me.MainSwitchRCDmS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainSwitchRCDmS.Location = New System.Drawing.Point(844, 319)
        Me.MainSwitchRCDmS.Margin = New System.Windows.Forms.Padding(4)
        Me.MainSwitchRCDmS.Name = "MainSwitchRCDmS"
        Me.MainSwitchRCDmS.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MainSwitchRCDmS.Properties.Appearance.Options.UseFont = True
        Me.MainSwitchRCDmS.Size = New System.Drawing.Size(135, 20)
        Me.MainSwitchRCDmS.TabIndex = 90
        '
        'LabelControl73
        '
        Me.LabelControl73.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl73.Appearance.Options.UseFont = True
        Me.LabelControl73.Location = New System.Drawing.Point(683, 322)
        Me.LabelControl73.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl73.Name = "LabelControl73"
        Me.LabelControl73.Size = New System.Drawing.Size(101, 13)
        Me.LabelControl73.TabIndex = 87
        Me.LabelControl73.Text = "Rated time delay (ms)"
        '
        'ComboBoxEditMainSwitchRCDIdn
        '
        Me.ComboBoxEditMainSwitchRCDIdn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEditMainSwitchRCDIdn.Location = New System.Drawing.Point(844, 285)
        Me.ComboBoxEditMainSwitchRCDIdn.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchRCDIdn.Name = "ComboBoxEditMainSwitchRCDIdn"
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Items.AddRange(New Object() {"10", "30", "100", "300", "500", "1000", "3000", "5000", "10000", "N/A"})
        Me.ComboBoxEditMainSwitchRCDIdn.Size = New System.Drawing.Size(135, 20)
        Me.ComboBoxEditMainSwitchRCDIdn.TabIndex = 86
        '
        'LabelControl69
        '
        Me.LabelControl69.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl69.Appearance.Options.UseFont = True
        Me.LabelControl69.Location = New System.Drawing.Point(683, 283)
        Me.LabelControl69.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl69.Name = "LabelControl69"
        Me.LabelControl69.Size = New System.Drawing.Size(75, 26)
        Me.LabelControl69.TabIndex = 84
        Me.LabelControl69.Text = "Rated residual" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current l∆n (mA)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LabelControl68
        '
        Me.LabelControl68.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl68.Appearance.Options.UseFont = True
        Me.LabelControl68.Location = New System.Drawing.Point(683, 236)
        Me.LabelControl68.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl68.Name = "LabelControl68"
        Me.LabelControl68.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl68.TabIndex = 83
        Me.LabelControl68.Text = "If RCD main switch"
        '
        'ComboBoxEditSupplyConductorMaterial
        '
        Me.ComboBoxEditSupplyConductorMaterial.Location = New System.Drawing.Point(571, 258)
        Me.ComboBoxEditSupplyConductorMaterial.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditSupplyConductorMaterial.Name = "ComboBoxEditSupplyConductorMaterial"
        Me.ComboBoxEditSupplyConductorMaterial.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditSupplyConductorMaterial.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditSupplyConductorMaterial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditSupplyConductorMaterial.Properties.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel", "Other", "N/A"})
        Me.ComboBoxEditSupplyConductorMaterial.Size = New System.Drawing.Size(83, 20)
        Me.ComboBoxEditSupplyConductorMaterial.TabIndex = 83
        '
        'LabelControl66
        '
        Me.LabelControl66.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl66.Appearance.Options.UseFont = True
        Me.LabelControl66.Location = New System.Drawing.Point(480, 307)
        Me.LabelControl66.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(53, 39)
        Me.LabelControl66.TabIndex = 80
        Me.LabelControl66.Text = "Supply" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "conductors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "csa (mm²)"
        '
        'ComboBoxEditSupplyConductorCSA
        '
        Me.ComboBoxEditSupplyConductorCSA.Location = New System.Drawing.Point(571, 319)
        Me.ComboBoxEditSupplyConductorCSA.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditSupplyConductorCSA.Name = "ComboBoxEditSupplyConductorCSA"
        Me.ComboBoxEditSupplyConductorCSA.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditSupplyConductorCSA.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditSupplyConductorCSA.Size = New System.Drawing.Size(83, 20)
        Me.ComboBoxEditSupplyConductorCSA.TabIndex = 84
        '
        'LabelControl65
        '
        Me.LabelControl65.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl65.Appearance.Options.UseFont = True
        Me.LabelControl65.Location = New System.Drawing.Point(480, 247)
        Me.LabelControl65.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New System.Drawing.Size(53, 39)
        Me.LabelControl65.TabIndex = 78
        Me.LabelControl65.Text = "Supply" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "conductors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "material"
        '
        'LabelControl63
        '
        Me.LabelControl63.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl63.Appearance.Options.UseFont = True
        Me.LabelControl63.Location = New System.Drawing.Point(441, 340)
        Me.LabelControl63.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl63.TabIndex = 77
        Me.LabelControl63.Text = "V"
        '
        'TextEditMainSwitchVoltage
        '
        Me.TextEditMainSwitchVoltage.Location = New System.Drawing.Point(369, 339)
        Me.TextEditMainSwitchVoltage.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchVoltage.Name = "TextEditMainSwitchVoltage"
        Me.TextEditMainSwitchVoltage.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchVoltage.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchVoltage.Size = New System.Drawing.Size(64, 20)
        Me.TextEditMainSwitchVoltage.TabIndex = 76
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl64.Appearance.Options.UseFont = True
        Me.LabelControl64.Location = New System.Drawing.Point(238, 339)
        Me.LabelControl64.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl64.TabIndex = 75
        Me.LabelControl64.Text = "Voltage rating"
        '
        'LabelControl61
        '
        Me.LabelControl61.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl61.Appearance.Options.UseFont = True
        Me.LabelControl61.Location = New System.Drawing.Point(441, 302)
        Me.LabelControl61.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl61.TabIndex = 74
        Me.LabelControl61.Text = "A"
        '
        'TextEditMainSwitchSetting
        '
        Me.TextEditMainSwitchSetting.Location = New System.Drawing.Point(369, 301)
        Me.TextEditMainSwitchSetting.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchSetting.Name = "TextEditMainSwitchSetting"
        Me.TextEditMainSwitchSetting.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchSetting.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchSetting.Size = New System.Drawing.Size(64, 20)
        Me.TextEditMainSwitchSetting.TabIndex = 73
        '
        'LabelControl62
        '
        Me.LabelControl62.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl62.Appearance.Options.UseFont = True
        Me.LabelControl62.Location = New System.Drawing.Point(238, 294)
        Me.LabelControl62.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl62.Name = "LabelControl62"
        Me.LabelControl62.Size = New System.Drawing.Size(89, 26)
        Me.LabelControl62.TabIndex = 72
        Me.LabelControl62.Text = "Fuse/device rating" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or setting"
        '
        'LabelControl59
        '
        Me.LabelControl59.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl59.Appearance.Options.UseFont = True
        Me.LabelControl59.Location = New System.Drawing.Point(441, 264)
        Me.LabelControl59.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl59.Name = "LabelControl59"
        Me.LabelControl59.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl59.TabIndex = 71
        Me.LabelControl59.Text = "A"
        '
        'TextEditMainSwitchRating
        '
        Me.TextEditMainSwitchRating.Location = New System.Drawing.Point(369, 263)
        Me.TextEditMainSwitchRating.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchRating.Name = "TextEditMainSwitchRating"
        Me.TextEditMainSwitchRating.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchRating.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchRating.Size = New System.Drawing.Size(64, 20)
        Me.TextEditMainSwitchRating.TabIndex = 70
        '
        'LabelControl60
        '
        Me.LabelControl60.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl60.Appearance.Options.UseFont = True
        Me.LabelControl60.Location = New System.Drawing.Point(238, 263)
        Me.LabelControl60.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(63, 13)
        Me.LabelControl60.TabIndex = 69
        Me.LabelControl60.Text = "Current rating"
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl58.Appearance.Options.UseFont = True
        Me.LabelControl58.Location = New System.Drawing.Point(7, 318)
        Me.LabelControl58.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl58.TabIndex = 67
        Me.LabelControl58.Text = "Number of poles"
        '
        'ComboBoxEditMainSwitchPoles
        '
        Me.ComboBoxEditMainSwitchPoles.Location = New System.Drawing.Point(6, 345)
        Me.ComboBoxEditMainSwitchPoles.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchPoles.Name = "ComboBoxEditMainSwitchPoles"
        Me.ComboBoxEditMainSwitchPoles.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchPoles.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchPoles.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchPoles.Properties.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.ComboBoxEditMainSwitchPoles.Size = New System.Drawing.Size(159, 20)
        Me.ComboBoxEditMainSwitchPoles.TabIndex = 68
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl57.Appearance.Options.UseFont = True
        Me.LabelControl57.Location = New System.Drawing.Point(9, 258)
        Me.LabelControl57.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl57.TabIndex = 65
        Me.LabelControl57.Text = "Type BS(EN)"
        '
        'ComboBoxEditMainSwitchBSEN
        '
        Me.ComboBoxEditMainSwitchBSEN.Location = New System.Drawing.Point(9, 285)
        Me.ComboBoxEditMainSwitchBSEN.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchBSEN.Name = "ComboBoxEditMainSwitchBSEN"
        Me.ComboBoxEditMainSwitchBSEN.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchBSEN.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchBSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchBSEN.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxEditMainSwitchBSEN.TabIndex = 66
        '
        'LabelControl56
        '
        Me.LabelControl56.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl56.Appearance.Options.UseFont = True
        Me.LabelControl56.Location = New System.Drawing.Point(14, 236)
        Me.LabelControl56.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New System.Drawing.Size(244, 13)
        Me.LabelControl56.TabIndex = 64
        Me.LabelControl56.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        '
        'ComboBoxEditProterctiveMeasurementsForShock
        '
        Me.ComboBoxEditProterctiveMeasurementsForShock.Location = New System.Drawing.Point(409, 194)
        Me.ComboBoxEditProterctiveMeasurementsForShock.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditProterctiveMeasurementsForShock.Name = "ComboBoxEditProterctiveMeasurementsForShock"
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Items.AddRange(New Object() {"ADS (Automatic Disconnection of Supply)", "Use of class ll equipment", "Non-conducting location", "Earth free local bonding", "Electrical Separation", "N/A"})
        Me.ComboBoxEditProterctiveMeasurementsForShock.Size = New System.Drawing.Size(325, 20)
        Me.ComboBoxEditProterctiveMeasurementsForShock.TabIndex = 8
        '
        'LabelControl55
        '
        Me.LabelControl55.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl55.Appearance.Options.UseFont = True
        Me.LabelControl55.Location = New System.Drawing.Point(409, 170)
        Me.LabelControl55.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New System.Drawing.Size(208, 13)
        Me.LabelControl55.TabIndex = 62
        Me.LabelControl55.Text = "Protective measure(s) against electric shock"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.RadioButtonMaxDemandInKVA)
        Me.Panel4.Controls.Add(Me.RadioButtonMaxDemandInAmperes)
        Me.Panel4.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Panel4.Location = New System.Drawing.Point(153, 197)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(148, 25)
        Me.Panel4.TabIndex = 7
        '
        'RadioButtonMaxDemandInKVA
        '
        Me.RadioButtonMaxDemandInKVA.AutoSize = True
        Me.RadioButtonMaxDemandInKVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadioButtonMaxDemandInKVA.Location = New System.Drawing.Point(4, 1)
        Me.RadioButtonMaxDemandInKVA.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMaxDemandInKVA.Name = "RadioButtonMaxDemandInKVA"
        Me.RadioButtonMaxDemandInKVA.Size = New System.Drawing.Size(45, 17)
        Me.RadioButtonMaxDemandInKVA.TabIndex = 18
        Me.RadioButtonMaxDemandInKVA.TabStop = True
        Me.RadioButtonMaxDemandInKVA.Text = "kVA"
        Me.RadioButtonMaxDemandInKVA.UseVisualStyleBackColor = True
        '
        'RadioButtonMaxDemandInAmperes
        '
        Me.RadioButtonMaxDemandInAmperes.AutoSize = True
        Me.RadioButtonMaxDemandInAmperes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadioButtonMaxDemandInAmperes.Location = New System.Drawing.Point(62, 1)
        Me.RadioButtonMaxDemandInAmperes.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMaxDemandInAmperes.Name = "RadioButtonMaxDemandInAmperes"
        Me.RadioButtonMaxDemandInAmperes.Size = New System.Drawing.Size(66, 17)
        Me.RadioButtonMaxDemandInAmperes.TabIndex = 20
        Me.RadioButtonMaxDemandInAmperes.TabStop = True
        Me.RadioButtonMaxDemandInAmperes.Text = "Amperes"
        Me.RadioButtonMaxDemandInAmperes.UseVisualStyleBackColor = True
        '
        'TextEditMaxDemand
        '
        Me.TextEditMaxDemand.Location = New System.Drawing.Point(14, 198)
        Me.TextEditMaxDemand.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMaxDemand.Name = "TextEditMaxDemand"
        Me.TextEditMaxDemand.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMaxDemand.Properties.Appearance.Options.UseFont = True
        Me.TextEditMaxDemand.Size = New System.Drawing.Size(112, 20)
        Me.TextEditMaxDemand.TabIndex = 6
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl48.Appearance.Options.UseFont = True
        Me.LabelControl48.Location = New System.Drawing.Point(14, 173)
        Me.LabelControl48.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(87, 13)
        Me.LabelControl48.TabIndex = 59
        Me.LabelControl48.Text = "Maximum Demand"
        '
        'ComboBoxEditElectrodeMethidMeasurement
        '
        Me.ComboBoxEditElectrodeMethidMeasurement.Location = New System.Drawing.Point(348, 137)
        Me.ComboBoxEditElectrodeMethidMeasurement.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditElectrodeMethidMeasurement.Name = "ComboBoxEditElectrodeMethidMeasurement"
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Items.AddRange(New Object() {"Test Method 1 (3 wire)", "Test Method 1 (4 wire)", "Test Method 2 (Loop Tester)", "Simplified Method", "LIM", "N/A"})
        Me.ComboBoxEditElectrodeMethidMeasurement.Size = New System.Drawing.Size(386, 20)
        Me.ComboBoxEditElectrodeMethidMeasurement.TabIndex = 4
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.RadioButtonMeansOfEarthingDistributor)
        Me.Panel7.Controls.Add(Me.RadioButtonMeansOfEarthingElectrode)
        Me.Panel7.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Panel7.Location = New System.Drawing.Point(7, 57)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(139, 98)
        Me.Panel7.TabIndex = 5
        '
        'RadioButtonMeansOfEarthingDistributor
        '
        Me.RadioButtonMeansOfEarthingDistributor.AutoSize = True
        Me.RadioButtonMeansOfEarthingDistributor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadioButtonMeansOfEarthingDistributor.Location = New System.Drawing.Point(4, 9)
        Me.RadioButtonMeansOfEarthingDistributor.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMeansOfEarthingDistributor.Name = "RadioButtonMeansOfEarthingDistributor"
        Me.RadioButtonMeansOfEarthingDistributor.Size = New System.Drawing.Size(79, 30)
        Me.RadioButtonMeansOfEarthingDistributor.TabIndex = 18
        Me.RadioButtonMeansOfEarthingDistributor.TabStop = True
        Me.RadioButtonMeansOfEarthingDistributor.Text = "Distributor's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "facility"
        Me.RadioButtonMeansOfEarthingDistributor.UseVisualStyleBackColor = True
        '
        'RadioButtonMeansOfEarthingElectrode
        '
        Me.RadioButtonMeansOfEarthingElectrode.AutoSize = True
        Me.RadioButtonMeansOfEarthingElectrode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadioButtonMeansOfEarthingElectrode.Location = New System.Drawing.Point(7, 53)
        Me.RadioButtonMeansOfEarthingElectrode.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMeansOfEarthingElectrode.Name = "RadioButtonMeansOfEarthingElectrode"
        Me.RadioButtonMeansOfEarthingElectrode.Size = New System.Drawing.Size(96, 30)
        Me.RadioButtonMeansOfEarthingElectrode.TabIndex = 20
        Me.RadioButtonMeansOfEarthingElectrode.TabStop = True
        Me.RadioButtonMeansOfEarthingElectrode.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "earth electrode"
        Me.RadioButtonMeansOfEarthingElectrode.UseVisualStyleBackColor = True
        '
        'LabelControl49
        '
        Me.LabelControl49.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl49.Appearance.Options.UseFont = True
        Me.LabelControl49.Location = New System.Drawing.Point(169, 135)
        Me.LabelControl49.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl49.Name = "LabelControl49"
        Me.LabelControl49.Size = New System.Drawing.Size(114, 13)
        Me.LabelControl49.TabIndex = 54
        Me.LabelControl49.Text = "Method of measurement"
        '
        'LabelControl50
        '
        Me.LabelControl50.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl50.Appearance.Options.UseFont = True
        Me.LabelControl50.Location = New System.Drawing.Point(419, 79)
        Me.LabelControl50.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl50.TabIndex = 53
        Me.LabelControl50.Text = "Ω"
        '
        'TextEditElectrodeLocation
        '
        Me.TextEditElectrodeLocation.Location = New System.Drawing.Point(348, 109)
        Me.TextEditElectrodeLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditElectrodeLocation.Name = "TextEditElectrodeLocation"
        Me.TextEditElectrodeLocation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditElectrodeLocation.Properties.Appearance.Options.UseFont = True
        Me.TextEditElectrodeLocation.Size = New System.Drawing.Size(386, 20)
        Me.TextEditElectrodeLocation.TabIndex = 3
        '
        'LabelControl51
        '
        Me.LabelControl51.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl51.Appearance.Options.UseFont = True
        Me.LabelControl51.Location = New System.Drawing.Point(169, 107)
        Me.LabelControl51.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl51.TabIndex = 51
        Me.LabelControl51.Text = "Location"
        '
        'TextEditElectrodeResistance
        '
        Me.TextEditElectrodeResistance.Location = New System.Drawing.Point(348, 79)
        Me.TextEditElectrodeResistance.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditElectrodeResistance.Name = "TextEditElectrodeResistance"
        Me.TextEditElectrodeResistance.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditElectrodeResistance.Properties.Appearance.Options.UseFont = True
        Me.TextEditElectrodeResistance.Size = New System.Drawing.Size(63, 20)
        Me.TextEditElectrodeResistance.TabIndex = 2
        '
        'LabelControl52
        '
        Me.LabelControl52.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl52.Appearance.Options.UseFont = True
        Me.LabelControl52.Location = New System.Drawing.Point(170, 79)
        Me.LabelControl52.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(93, 13)
        Me.LabelControl52.TabIndex = 49
        Me.LabelControl52.Text = "Resistance to Earth"
        '
        'LabelControl53
        '
        Me.LabelControl53.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl53.Appearance.Options.UseFont = True
        Me.LabelControl53.Location = New System.Drawing.Point(173, 52)
        Me.LabelControl53.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl53.TabIndex = 47
        Me.LabelControl53.Text = "Type"
        '
        'LabelControl54
        '
        Me.LabelControl54.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl54.Appearance.Options.UseFont = True
        Me.LabelControl54.Location = New System.Drawing.Point(263, 24)
        Me.LabelControl54.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(262, 13)
        Me.LabelControl54.TabIndex = 46
        Me.LabelControl54.Text = "Details of Installation Earth Electrode (where applicable)"
        '
        'LabelControl70
        '
        Me.LabelControl70.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl70.Appearance.Options.UseFont = True
        Me.LabelControl70.Location = New System.Drawing.Point(7, 28)
        Me.LabelControl70.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl70.Name = "LabelControl70"
        Me.LabelControl70.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl70.TabIndex = 1
        Me.LabelControl70.Text = " Means of Earthing"
        '
        'ComboBoxEditElectrodeType
        '
        Me.ComboBoxEditElectrodeType.Location = New System.Drawing.Point(348, 52)
        Me.ComboBoxEditElectrodeType.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditElectrodeType.Name = "ComboBoxEditElectrodeType"
        Me.ComboBoxEditElectrodeType.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditElectrodeType.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditElectrodeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditElectrodeType.Properties.Items.AddRange(New Object() {"Earth Rod", "Earth Mat", "Copper Plate", "Building Structure", "Tape", "LIM", "N/A"})
        Me.ComboBoxEditElectrodeType.Size = New System.Drawing.Size(165, 20)
        Me.ComboBoxEditElectrodeType.TabIndex = 1
        '
        'ExtraSupplySettings1
        '
        Me.ExtraSupplySettings1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtraSupplySettings1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ExtraSupplySettings1.Location = New System.Drawing.Point(3, 572)
        Me.ExtraSupplySettings1.Name = "ExtraSupplySettings1"
        Me.ExtraSupplySettings1.Size = New System.Drawing.Size(992, 358)
        Me.ExtraSupplySettings1.TabIndex = 1
        '
        'ElectricalInstalltionCertifiacatePage2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ExtraSupplySettings1)
        Me.Controls.Add(Me.GroupControlParticulars)
        Me.Controls.Add(Me.GroupControlComments)
        Me.Controls.Add(Me.GroupControlDesign)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1000, 1631)
        Me.Name = "ElectricalInstalltionCertifiacatePage2"
        Me.Size = New System.Drawing.Size(1000, 1631)
        CType(Me.GroupControlDesign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlDesign.ResumeLayout(False)
        Me.GroupControlDesign.PerformLayout()
        CType(Me.Design_1_Tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDesign.ResumeLayout(False)
        Me.PanelDesign.PerformLayout()
        CType(Me.Inspection_tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_2_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspection_reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspection_postcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_2_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_2_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspection_address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_2_Tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Construction_address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Construction_tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Construction.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Construction_reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Construction_postcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlComments.ResumeLayout(False)
        Me.GroupControlComments.PerformLayout()
        CType(Me.TextboxComments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlParticulars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlParticulars.ResumeLayout(False)
        Me.GroupControlParticulars.PerformLayout()
        CType(Me.ComboBoxEditMainSwitchRCDType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxLightning.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxGas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxStractural.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxOil.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxWater.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxBondingContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxBondinigEarthContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditOtherBonding.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditBondingCSA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditBondingEarthingCSA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditBondingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditBondingEarthingConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainSwitchRCDmSat1xIDn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainSwitchRCDmS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditMainSwitchRCDIdn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditSupplyConductorMaterial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditSupplyConductorCSA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditMainSwitchVoltage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditMainSwitchSetting.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditMainSwitchRating.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditMainSwitchPoles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditMainSwitchBSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditProterctiveMeasurementsForShock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.TextEditMaxDemand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditElectrodeMethidMeasurement.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.TextEditElectrodeLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditElectrodeResistance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditElectrodeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
