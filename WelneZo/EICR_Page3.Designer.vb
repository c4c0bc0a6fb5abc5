Partial Class EICR_Page3
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Page3_26))
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.DateNextInspection = New DevExpress.XtraEditors.DateEdit()
        Me.CheckEditSetNextInspectionDate = New DevExpress.XtraEditors.CheckEdit()
        Me.I_NextInspection = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Inspection_tel = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspection_reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspection_postcode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.J_Tel = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.J_Reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.J_PostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.J_TradingTitle = New DevExpress.XtraEditors.TextEdit()
        Me.J_Address = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.TextEditMainSwitchLocation = New DevExpress.XtraEditors.TextEdit()
        Me.LabelMainSwLoc = New DevExpress.XtraEditors.LabelControl()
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
        Me.PanelMaxDemand = New System.Windows.Forms.Panel()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditMaxDemand = New DevExpress.XtraEditors.TextEdit()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadioButtonMaxDemandInKVA = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMaxDemandInAmperes = New System.Windows.Forms.RadioButton()
        Me.LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEditProterctiveMeasurementsForShock = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ExtraSupplySettings1 = New ExtraSupplySettings_26()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.DateNextInspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNextInspection.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditSetNextInspectionDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I_NextInspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.Inspection_tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspection_reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspection_postcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.TextEditMainSwitchLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.ComboBoxEditElectrodeMethidMeasurement.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.TextEditElectrodeLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditElectrodeResistance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEditElectrodeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMaxDemand.SuspendLayout()
        CType(Me.TextEditMaxDemand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.ComboBoxEditProterctiveMeasurementsForShock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl2.AppearanceCaption.Options.UseFont = True
        Me.GroupControl2.Controls.Add(Me.DateNextInspection)
        Me.GroupControl2.Controls.Add(Me.CheckEditSetNextInspectionDate)
        Me.GroupControl2.Controls.Add(Me.I_NextInspection)
        Me.GroupControl2.Controls.Add(Me.LabelControl26)
        Me.GroupControl2.Controls.Add(Me.LabelControl24)
        Me.GroupControl2.Controls.Add(Me.LabelControl25)
        Me.GroupControl2.Location = New System.Drawing.Point(6, 13)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(990, 167)
        Me.GroupControl2.TabIndex = 1
        Me.GroupControl2.Text = "SECTION I. NEXT INSPECTION"
        '
        'DateNextInspection
        '
        Me.DateNextInspection.EditValue = Nothing
        Me.DateNextInspection.Location = New System.Drawing.Point(264, 141)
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
        Me.DateNextInspection.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.DateNextInspection.Size = New System.Drawing.Size(123, 20)
        Me.DateNextInspection.TabIndex = 52
        Me.DateNextInspection.Visible = False
        '
        'CheckEditSetNextInspectionDate
        '
        Me.CheckEditSetNextInspectionDate.Location = New System.Drawing.Point(9, 141)
        Me.CheckEditSetNextInspectionDate.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEditSetNextInspectionDate.Name = "CheckEditSetNextInspectionDate"
        Me.CheckEditSetNextInspectionDate.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckEditSetNextInspectionDate.Properties.Appearance.Options.UseFont = True
        Me.CheckEditSetNextInspectionDate.Properties.Caption = "Set next inspection date for reminder"
        Me.CheckEditSetNextInspectionDate.Size = New System.Drawing.Size(247, 20)
        Me.CheckEditSetNextInspectionDate.TabIndex = 51
        Me.CheckEditSetNextInspectionDate.Visible = False
        '
        'I_NextInspection
        '
        Me.I_NextInspection.Location = New System.Drawing.Point(9, 53)
        Me.I_NextInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.I_NextInspection.Name = "I_NextInspection"
        Me.I_NextInspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.I_NextInspection.Properties.Appearance.Options.UseFont = True
        Me.I_NextInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.I_NextInspection.Properties.Items.AddRange(New Object() {"10 Years [Reason(s):...]", "10 Years or change of tenant/owner [Reason(s):...]", "5 Years [Reason(s):...]", "5 Years or change of tenant/owner [Reason(s):...]", "4 Years [Reason(s):...]", "4 Years or change of tenant/owner [Reason(s):...]", "3 Years [Reason(s):...]", "2 Years [Reason(s):...]", "18 Months [Reason(s):...]", "12 Months [Reason(s):...]", "6 Months [Reason(s):...]", "3 Months [Reason(s):...]", "2 Months [Reason(s):...]", "6 Weeks [Reason(s):...]", "5 Weeks [Reason(s):...]", "4 Weeks [Reason(s):...]", "3 Weeks [Reason(s):...]", "2 Weeks [Reason(s):...]", "1 Week [Reason(s):...]"})
        Me.I_NextInspection.Size = New System.Drawing.Size(661, 20)
        Me.I_NextInspection.TabIndex = 16
        '
        'LabelControl26
        '
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(678, 49)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(306, 26)
        Me.LabelControl26.TabIndex = 15
        Me.LabelControl26.Text = "(Enter interval in terms of years, months or weeks, as appropriate," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "followed by the reasons for the i" &
    "nterval)"
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.Location = New System.Drawing.Point(9, 27)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(596, 13)
        Me.LabelControl24.TabIndex = 14
        Me.LabelControl24.Text = "I/We recommend that this installation is further inspected and tested for the foll" &
    "owing reasons after an interval of not more than:"
        '
        'LabelControl25
        '
        Me.LabelControl25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl25.Location = New System.Drawing.Point(9, 88)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(975, 39)
        Me.LabelControl25.TabIndex = 1
        Me.LabelControl25.Text = resources.GetString("LabelControl25.Text")
        '
        'GroupControl4
        '
        Me.GroupControl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl4.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl4.AppearanceCaption.Options.UseFont = True
        Me.GroupControl4.Controls.Add(Me.SimpleButtonEnginner1)
        Me.GroupControl4.Controls.Add(Me.Inspection_tel)
        Me.GroupControl4.Controls.Add(Me.LabelControl43)
        Me.GroupControl4.Controls.Add(Me.Inspection_reg)
        Me.GroupControl4.Controls.Add(Me.LabelControl44)
        Me.GroupControl4.Controls.Add(Me.Inspection_postcode)
        Me.GroupControl4.Controls.Add(Me.LabelControl45)
        Me.GroupControl4.Controls.Add(Me.J_Tel)
        Me.GroupControl4.Controls.Add(Me.LabelControl37)
        Me.GroupControl4.Controls.Add(Me.J_Reg)
        Me.GroupControl4.Controls.Add(Me.LabelControl38)
        Me.GroupControl4.Controls.Add(Me.J_PostCode)
        Me.GroupControl4.Controls.Add(Me.LabelControl39)
        Me.GroupControl4.Controls.Add(Me.LabelControl40)
        Me.GroupControl4.Controls.Add(Me.LabelControl41)
        Me.GroupControl4.Controls.Add(Me.J_TradingTitle)
        Me.GroupControl4.Controls.Add(Me.J_Address)
        Me.GroupControl4.Location = New System.Drawing.Point(6, 188)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(990, 151)
        Me.GroupControl4.TabIndex = 2
        Me.GroupControl4.Text = "SECTION J. DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'SimpleButtonEnginner1
        '
        Me.SimpleButtonEnginner1.Location = New System.Drawing.Point(98, 26)
        Me.SimpleButtonEnginner1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        Me.SimpleButtonEnginner1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonEnginner1.TabIndex = 43
        Me.SimpleButtonEnginner1.TabStop = False
        Me.SimpleButtonEnginner1.Text = "..."
        '
        'Inspection_tel
        '
        Me.Inspection_tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_tel.Location = New System.Drawing.Point(811, 521)
        Me.Inspection_tel.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_tel.Name = "Inspection_tel"
        Me.Inspection_tel.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Inspection_tel.Properties.Appearance.Options.UseFont = True
        Me.Inspection_tel.Size = New System.Drawing.Size(172, 22)
        Me.Inspection_tel.TabIndex = 42
        '
        'LabelControl43
        '
        Me.LabelControl43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl43.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl43.Appearance.Options.UseFont = True
        Me.LabelControl43.Location = New System.Drawing.Point(672, 524)
        Me.LabelControl43.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(117, 16)
        Me.LabelControl43.TabIndex = 41
        Me.LabelControl43.Text = "Telephone Number"
        '
        'Inspection_reg
        '
        Me.Inspection_reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_reg.Location = New System.Drawing.Point(811, 466)
        Me.Inspection_reg.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_reg.Name = "Inspection_reg"
        Me.Inspection_reg.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Inspection_reg.Properties.Appearance.Options.UseFont = True
        Me.Inspection_reg.Size = New System.Drawing.Size(172, 22)
        Me.Inspection_reg.TabIndex = 40
        '
        'LabelControl44
        '
        Me.LabelControl44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl44.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl44.Appearance.Options.UseFont = True
        Me.LabelControl44.Location = New System.Drawing.Point(672, 466)
        Me.LabelControl44.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(123, 32)
        Me.LabelControl44.TabIndex = 39
        Me.LabelControl44.Text = "Registration Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable)"
        '
        'Inspection_postcode
        '
        Me.Inspection_postcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspection_postcode.Location = New System.Drawing.Point(572, 521)
        Me.Inspection_postcode.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_postcode.Name = "Inspection_postcode"
        Me.Inspection_postcode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Inspection_postcode.Properties.Appearance.Options.UseFont = True
        Me.Inspection_postcode.Size = New System.Drawing.Size(84, 22)
        Me.Inspection_postcode.TabIndex = 38
        '
        'LabelControl45
        '
        Me.LabelControl45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl45.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl45.Appearance.Options.UseFont = True
        Me.LabelControl45.Location = New System.Drawing.Point(506, 524)
        Me.LabelControl45.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(58, 16)
        Me.LabelControl45.TabIndex = 37
        Me.LabelControl45.Text = "Postcode"
        '
        'J_Tel
        '
        Me.J_Tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Tel.Location = New System.Drawing.Point(748, 89)
        Me.J_Tel.Margin = New System.Windows.Forms.Padding(4)
        Me.J_Tel.Name = "J_Tel"
        Me.J_Tel.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.J_Tel.Properties.Appearance.Options.UseFont = True
        Me.J_Tel.Size = New System.Drawing.Size(225, 20)
        Me.J_Tel.TabIndex = 31
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New System.Drawing.Point(617, 92)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl37.TabIndex = 30
        Me.LabelControl37.Text = "Telephone Number"
        '
        'J_Reg
        '
        Me.J_Reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Reg.Location = New System.Drawing.Point(748, 59)
        Me.J_Reg.Margin = New System.Windows.Forms.Padding(4)
        Me.J_Reg.Name = "J_Reg"
        Me.J_Reg.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.J_Reg.Properties.Appearance.Options.UseFont = True
        Me.J_Reg.Size = New System.Drawing.Size(225, 20)
        Me.J_Reg.TabIndex = 29
        '
        'LabelControl38
        '
        Me.LabelControl38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl38.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl38.Appearance.Options.UseFont = True
        Me.LabelControl38.Location = New System.Drawing.Point(617, 62)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(96, 13)
        Me.LabelControl38.TabIndex = 28
        Me.LabelControl38.Text = "Registration Number"
        '
        'J_PostCode
        '
        Me.J_PostCode.Location = New System.Drawing.Point(139, 122)
        Me.J_PostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.J_PostCode.Name = "J_PostCode"
        Me.J_PostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.J_PostCode.Properties.Appearance.Options.UseFont = True
        Me.J_PostCode.Size = New System.Drawing.Size(164, 20)
        Me.J_PostCode.TabIndex = 27
        '
        'LabelControl39
        '
        Me.LabelControl39.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.Location = New System.Drawing.Point(6, 122)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl39.TabIndex = 26
        Me.LabelControl39.Text = "Postcode"
        '
        'LabelControl40
        '
        Me.LabelControl40.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl40.Appearance.Options.UseFont = True
        Me.LabelControl40.Location = New System.Drawing.Point(6, 59)
        Me.LabelControl40.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl40.TabIndex = 25
        Me.LabelControl40.Text = "Address"
        '
        'LabelControl41
        '
        Me.LabelControl41.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl41.Appearance.Options.UseFont = True
        Me.LabelControl41.Location = New System.Drawing.Point(6, 30)
        Me.LabelControl41.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl41.TabIndex = 23
        Me.LabelControl41.Text = "Trading Title"
        '
        'J_TradingTitle
        '
        Me.J_TradingTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_TradingTitle.Location = New System.Drawing.Point(139, 27)
        Me.J_TradingTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.J_TradingTitle.Name = "J_TradingTitle"
        Me.J_TradingTitle.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.J_TradingTitle.Properties.Appearance.Options.UseFont = True
        Me.J_TradingTitle.Size = New System.Drawing.Size(834, 20)
        Me.J_TradingTitle.TabIndex = 22
        '
        'J_Address
        '
        Me.J_Address.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Address.Location = New System.Drawing.Point(139, 61)
        Me.J_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.J_Address.Name = "J_Address"
        Me.J_Address.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.J_Address.Properties.Appearance.Options.UseFont = True
        Me.J_Address.Size = New System.Drawing.Size(460, 50)
        Me.J_Address.TabIndex = 24
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.TextEditMainSwitchLocation)
        Me.GroupControl1.Controls.Add(Me.LabelMainSwLoc)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditMainSwitchRCDType)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.ComboBoxLightning)
        Me.GroupControl1.Controls.Add(Me.ComboBoxGas)
        Me.GroupControl1.Controls.Add(Me.ComboBoxStractural)
        Me.GroupControl1.Controls.Add(Me.ComboBoxOil)
        Me.GroupControl1.Controls.Add(Me.ComboBoxWater)
        Me.GroupControl1.Controls.Add(Me.ComboBoxBondingContinuity)
        Me.GroupControl1.Controls.Add(Me.ComboBoxBondinigEarthContinuity)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.TextEditOtherBonding)
        Me.GroupControl1.Controls.Add(Me.LabelControl93)
        Me.GroupControl1.Controls.Add(Me.LabelControl92)
        Me.GroupControl1.Controls.Add(Me.LabelControl91)
        Me.GroupControl1.Controls.Add(Me.LabelControl90)
        Me.GroupControl1.Controls.Add(Me.LabelControl89)
        Me.GroupControl1.Controls.Add(Me.LabelControl88)
        Me.GroupControl1.Controls.Add(Me.LabelControl87)
        Me.GroupControl1.Controls.Add(Me.LabelControl86)
        Me.GroupControl1.Controls.Add(Me.LabelControl85)
        Me.GroupControl1.Controls.Add(Me.TextEditBondingCSA)
        Me.GroupControl1.Controls.Add(Me.LabelControl84)
        Me.GroupControl1.Controls.Add(Me.TextEditBondingEarthingCSA)
        Me.GroupControl1.Controls.Add(Me.LabelControl81)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditBondingConductorMaterial)
        Me.GroupControl1.Controls.Add(Me.LabelControl79)
        Me.GroupControl1.Controls.Add(Me.LabelControl80)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditBondingEarthingConductorMaterial)
        Me.GroupControl1.Controls.Add(Me.LabelControl78)
        Me.GroupControl1.Controls.Add(Me.LabelControl77)
        Me.GroupControl1.Controls.Add(Me.LabelControl76)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Controls.Add(Me.MainSwitchRCDmSat1xIDn)
        Me.GroupControl1.Controls.Add(Me.LabelControl75)
        Me.GroupControl1.Controls.Add(Me.MainSwitchRCDmS)
        Me.GroupControl1.Controls.Add(Me.LabelControl73)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditMainSwitchRCDIdn)
        Me.GroupControl1.Controls.Add(Me.LabelControl69)
        Me.GroupControl1.Controls.Add(Me.LabelControl68)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditSupplyConductorMaterial)
        Me.GroupControl1.Controls.Add(Me.LabelControl66)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditSupplyConductorCSA)
        Me.GroupControl1.Controls.Add(Me.LabelControl65)
        Me.GroupControl1.Controls.Add(Me.LabelControl63)
        Me.GroupControl1.Controls.Add(Me.TextEditMainSwitchVoltage)
        Me.GroupControl1.Controls.Add(Me.LabelControl64)
        Me.GroupControl1.Controls.Add(Me.LabelControl61)
        Me.GroupControl1.Controls.Add(Me.TextEditMainSwitchSetting)
        Me.GroupControl1.Controls.Add(Me.LabelControl62)
        Me.GroupControl1.Controls.Add(Me.LabelControl59)
        Me.GroupControl1.Controls.Add(Me.TextEditMainSwitchRating)
        Me.GroupControl1.Controls.Add(Me.LabelControl60)
        Me.GroupControl1.Controls.Add(Me.LabelControl58)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditMainSwitchPoles)
        Me.GroupControl1.Controls.Add(Me.LabelControl57)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditMainSwitchBSEN)
        Me.GroupControl1.Controls.Add(Me.LabelControl56)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditElectrodeMethidMeasurement)
        Me.GroupControl1.Controls.Add(Me.Panel7)
        Me.GroupControl1.Controls.Add(Me.LabelControl49)
        Me.GroupControl1.Controls.Add(Me.LabelControl50)
        Me.GroupControl1.Controls.Add(Me.TextEditElectrodeLocation)
        Me.GroupControl1.Controls.Add(Me.LabelControl51)
        Me.GroupControl1.Controls.Add(Me.TextEditElectrodeResistance)
        Me.GroupControl1.Controls.Add(Me.LabelControl52)
        Me.GroupControl1.Controls.Add(Me.LabelControl53)
        Me.GroupControl1.Controls.Add(Me.LabelControl54)
        Me.GroupControl1.Controls.Add(Me.LabelControl70)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEditElectrodeType)
        Me.GroupControl1.Controls.Add(Me.PanelMaxDemand)
        Me.GroupControl1.Location = New System.Drawing.Point(6, 740)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(991, 602)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "SECTION L. PARTICULARS OF INSTALLATION REFERRED TO IN THE REPORT"
        '
        'TextEditMainSwitchLocation
        '
        Me.TextEditMainSwitchLocation.Location = New System.Drawing.Point(10, 267)
        Me.TextEditMainSwitchLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchLocation.Name = "TextEditMainSwitchLocation"
        Me.TextEditMainSwitchLocation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchLocation.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchLocation.Size = New System.Drawing.Size(253, 20)
        Me.TextEditMainSwitchLocation.TabIndex = 134
        Me.TextEditMainSwitchLocation.Visible = False
        '
        'LabelMainSwLoc
        '
        Me.LabelMainSwLoc.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelMainSwLoc.Appearance.Options.UseFont = True
        Me.LabelMainSwLoc.Location = New System.Drawing.Point(11, 251)
        Me.LabelMainSwLoc.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelMainSwLoc.Name = "LabelMainSwLoc"
        Me.LabelMainSwLoc.Size = New System.Drawing.Size(41, 13)
        Me.LabelMainSwLoc.TabIndex = 135
        Me.LabelMainSwLoc.Text = "Location"
        Me.LabelMainSwLoc.Visible = False
        '
        'ComboBoxEditMainSwitchRCDType
        '
        Me.ComboBoxEditMainSwitchRCDType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEditMainSwitchRCDType.Location = New System.Drawing.Point(839, 260)
        Me.ComboBoxEditMainSwitchRCDType.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchRCDType.Name = "ComboBoxEditMainSwitchRCDType"
        Me.ComboBoxEditMainSwitchRCDType.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchRCDType.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchRCDType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchRCDType.Properties.Items.AddRange(New Object() {"AC", "A", "F", "B", "B+", "N/A"})
        Me.ComboBoxEditMainSwitchRCDType.Size = New System.Drawing.Size(144, 20)
        Me.ComboBoxEditMainSwitchRCDType.TabIndex = 132
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(687, 263)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(50, 13)
        Me.LabelControl1.TabIndex = 131
        Me.LabelControl1.Text = "RCD Type"
        '
        'ComboBoxLightning
        '
        Me.ComboBoxLightning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLightning.Location = New System.Drawing.Point(821, 497)
        Me.ComboBoxLightning.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxLightning.Name = "ComboBoxLightning"
        Me.ComboBoxLightning.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxLightning.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxLightning.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxLightning.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxLightning.Size = New System.Drawing.Size(162, 20)
        Me.ComboBoxLightning.TabIndex = 126
        '
        'ComboBoxGas
        '
        Me.ComboBoxGas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxGas.Location = New System.Drawing.Point(821, 446)
        Me.ComboBoxGas.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxGas.Name = "ComboBoxGas"
        Me.ComboBoxGas.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxGas.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxGas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxGas.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxGas.Size = New System.Drawing.Size(162, 20)
        Me.ComboBoxGas.TabIndex = 124
        '
        'ComboBoxStractural
        '
        Me.ComboBoxStractural.Location = New System.Drawing.Point(642, 501)
        Me.ComboBoxStractural.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxStractural.Name = "ComboBoxStractural"
        Me.ComboBoxStractural.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxStractural.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxStractural.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxStractural.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxStractural.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxStractural.TabIndex = 122
        '
        'ComboBoxOil
        '
        Me.ComboBoxOil.Location = New System.Drawing.Point(642, 466)
        Me.ComboBoxOil.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxOil.Name = "ComboBoxOil"
        Me.ComboBoxOil.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxOil.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxOil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxOil.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxOil.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxOil.TabIndex = 120
        '
        'ComboBoxWater
        '
        Me.ComboBoxWater.Location = New System.Drawing.Point(642, 433)
        Me.ComboBoxWater.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxWater.Name = "ComboBoxWater"
        Me.ComboBoxWater.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxWater.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxWater.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxWater.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxWater.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxWater.TabIndex = 118
        '
        'ComboBoxBondingContinuity
        '
        Me.ComboBoxBondingContinuity.Location = New System.Drawing.Point(419, 547)
        Me.ComboBoxBondingContinuity.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxBondingContinuity.Name = "ComboBoxBondingContinuity"
        Me.ComboBoxBondingContinuity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxBondingContinuity.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxBondingContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxBondingContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxBondingContinuity.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxBondingContinuity.TabIndex = 107
        '
        'ComboBoxBondinigEarthContinuity
        '
        Me.ComboBoxBondinigEarthContinuity.Location = New System.Drawing.Point(418, 447)
        Me.ComboBoxBondinigEarthContinuity.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxBondinigEarthContinuity.Name = "ComboBoxBondinigEarthContinuity"
        Me.ComboBoxBondinigEarthContinuity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxBondinigEarthContinuity.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxBondinigEarthContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxBondinigEarthContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A", "LIM"})
        Me.ComboBoxBondinigEarthContinuity.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxBondinigEarthContinuity.TabIndex = 104
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(488, 401)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(2, 188)
        Me.Label6.TabIndex = 130
        Me.Label6.Text = "   "
        '
        'TextEditOtherBonding
        '
        Me.TextEditOtherBonding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditOtherBonding.Location = New System.Drawing.Point(642, 539)
        Me.TextEditOtherBonding.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditOtherBonding.Name = "TextEditOtherBonding"
        Me.TextEditOtherBonding.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditOtherBonding.Properties.Appearance.Options.UseFont = True
        Me.TextEditOtherBonding.Size = New System.Drawing.Size(341, 20)
        Me.TextEditOtherBonding.TabIndex = 129
        '
        'LabelControl93
        '
        Me.LabelControl93.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl93.Appearance.Options.UseFont = True
        Me.LabelControl93.Location = New System.Drawing.Point(509, 541)
        Me.LabelControl93.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl93.Name = "LabelControl93"
        Me.LabelControl93.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl93.TabIndex = 127
        Me.LabelControl93.Text = "To other service(s):"
        '
        'LabelControl92
        '
        Me.LabelControl92.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl92.Appearance.Options.UseFont = True
        Me.LabelControl92.Location = New System.Drawing.Point(720, 491)
        Me.LabelControl92.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl92.Name = "LabelControl92"
        Me.LabelControl92.Size = New System.Drawing.Size(55, 26)
        Me.LabelControl92.TabIndex = 125
        Me.LabelControl92.Text = "To lightning" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "protection:"
        '
        'LabelControl91
        '
        Me.LabelControl91.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl91.Appearance.Options.UseFont = True
        Me.LabelControl91.Location = New System.Drawing.Point(720, 428)
        Me.LabelControl91.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl91.Name = "LabelControl91"
        Me.LabelControl91.Size = New System.Drawing.Size(49, 39)
        Me.LabelControl91.TabIndex = 123
        Me.LabelControl91.Text = "To gas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pipes:"
        '
        'LabelControl90
        '
        Me.LabelControl90.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl90.Appearance.Options.UseFont = True
        Me.LabelControl90.Location = New System.Drawing.Point(508, 504)
        Me.LabelControl90.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl90.Name = "LabelControl90"
        Me.LabelControl90.Size = New System.Drawing.Size(87, 13)
        Me.LabelControl90.TabIndex = 121
        Me.LabelControl90.Text = "To structural steel:"
        '
        'LabelControl89
        '
        Me.LabelControl89.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl89.Appearance.Options.UseFont = True
        Me.LabelControl89.Location = New System.Drawing.Point(509, 465)
        Me.LabelControl89.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl89.Name = "LabelControl89"
        Me.LabelControl89.Size = New System.Drawing.Size(78, 26)
        Me.LabelControl89.TabIndex = 119
        Me.LabelControl89.Text = "To oil installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pipes:"
        '
        'LabelControl88
        '
        Me.LabelControl88.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl88.Appearance.Options.UseFont = True
        Me.LabelControl88.Location = New System.Drawing.Point(509, 426)
        Me.LabelControl88.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl88.Name = "LabelControl88"
        Me.LabelControl88.Size = New System.Drawing.Size(94, 26)
        Me.LabelControl88.TabIndex = 117
        Me.LabelControl88.Text = "To water installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pipes:"
        '
        'LabelControl87
        '
        Me.LabelControl87.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl87.Appearance.Options.UseFont = True
        Me.LabelControl87.Location = New System.Drawing.Point(526, 400)
        Me.LabelControl87.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl87.Name = "LabelControl87"
        Me.LabelControl87.Size = New System.Drawing.Size(191, 13)
        Me.LabelControl87.TabIndex = 116
        Me.LabelControl87.Text = "Bonding of extraneous-conductive parts "
        '
        'LabelControl86
        '
        Me.LabelControl86.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl86.Appearance.Options.UseFont = True
        Me.LabelControl86.Location = New System.Drawing.Point(296, 541)
        Me.LabelControl86.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl86.Name = "LabelControl86"
        Me.LabelControl86.Size = New System.Drawing.Size(85, 26)
        Me.LabelControl86.TabIndex = 114
        Me.LabelControl86.Text = "Connection/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "continuity verified:"
        '
        'LabelControl85
        '
        Me.LabelControl85.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl85.Appearance.Options.UseFont = True
        Me.LabelControl85.Location = New System.Drawing.Point(296, 441)
        Me.LabelControl85.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl85.Name = "LabelControl85"
        Me.LabelControl85.Size = New System.Drawing.Size(85, 26)
        Me.LabelControl85.TabIndex = 112
        Me.LabelControl85.Text = "Connection/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "continuity verified:"
        '
        'TextEditBondingCSA
        '
        Me.TextEditBondingCSA.Location = New System.Drawing.Point(144, 564)
        Me.TextEditBondingCSA.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditBondingCSA.Name = "TextEditBondingCSA"
        Me.TextEditBondingCSA.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditBondingCSA.Properties.Appearance.Options.UseFont = True
        Me.TextEditBondingCSA.Size = New System.Drawing.Size(103, 20)
        Me.TextEditBondingCSA.TabIndex = 106
        '
        'LabelControl84
        '
        Me.LabelControl84.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl84.Appearance.Options.UseFont = True
        Me.LabelControl84.Location = New System.Drawing.Point(14, 567)
        Me.LabelControl84.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl84.Name = "LabelControl84"
        Me.LabelControl84.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl84.TabIndex = 109
        Me.LabelControl84.Text = "csa (mm²)"
        '
        'TextEditBondingEarthingCSA
        '
        Me.TextEditBondingEarthingCSA.Location = New System.Drawing.Point(144, 475)
        Me.TextEditBondingEarthingCSA.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditBondingEarthingCSA.Name = "TextEditBondingEarthingCSA"
        Me.TextEditBondingEarthingCSA.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditBondingEarthingCSA.Properties.Appearance.Options.UseFont = True
        Me.TextEditBondingEarthingCSA.Size = New System.Drawing.Size(103, 20)
        Me.TextEditBondingEarthingCSA.TabIndex = 103
        '
        'LabelControl81
        '
        Me.LabelControl81.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl81.Appearance.Options.UseFont = True
        Me.LabelControl81.Location = New System.Drawing.Point(15, 479)
        Me.LabelControl81.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl81.Name = "LabelControl81"
        Me.LabelControl81.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl81.TabIndex = 106
        Me.LabelControl81.Text = "csa (mm²)"
        '
        'ComboBoxEditBondingConductorMaterial
        '
        Me.ComboBoxEditBondingConductorMaterial.Location = New System.Drawing.Point(144, 538)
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
        Me.LabelControl79.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl79.Appearance.Options.UseFont = True
        Me.LabelControl79.Location = New System.Drawing.Point(14, 541)
        Me.LabelControl79.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl79.Name = "LabelControl79"
        Me.LabelControl79.Size = New System.Drawing.Size(88, 13)
        Me.LabelControl79.TabIndex = 104
        Me.LabelControl79.Text = "Conductor material"
        '
        'LabelControl80
        '
        Me.LabelControl80.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl80.Appearance.Options.UseFont = True
        Me.LabelControl80.Location = New System.Drawing.Point(12, 515)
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
        Me.LabelControl78.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.LabelControl77.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl77.Appearance.Options.UseFont = True
        Me.LabelControl77.Location = New System.Drawing.Point(12, 428)
        Me.LabelControl77.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl77.Name = "LabelControl77"
        Me.LabelControl77.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl77.TabIndex = 100
        Me.LabelControl77.Text = "Earthing conductor"
        '
        'LabelControl76
        '
        Me.LabelControl76.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl76.Appearance.Options.UseFont = True
        Me.LabelControl76.Location = New System.Drawing.Point(12, 401)
        Me.LabelControl76.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl76.Name = "LabelControl76"
        Me.LabelControl76.Size = New System.Drawing.Size(213, 13)
        Me.LabelControl76.TabIndex = 99
        Me.LabelControl76.Text = "Earthing and Protective Bonding Conductors "
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(7, 222)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(972, 2)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "   "
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(669, 245)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(2, 123)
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
        Me.MainSwitchRCDmSat1xIDn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainSwitchRCDmSat1xIDn.Location = New System.Drawing.Point(839, 348)
        Me.MainSwitchRCDmSat1xIDn.Margin = New System.Windows.Forms.Padding(4)
        Me.MainSwitchRCDmSat1xIDn.Name = "MainSwitchRCDmSat1xIDn"
        Me.MainSwitchRCDmSat1xIDn.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MainSwitchRCDmSat1xIDn.Properties.Appearance.Options.UseFont = True
        Me.MainSwitchRCDmSat1xIDn.Size = New System.Drawing.Size(144, 20)
        Me.MainSwitchRCDmSat1xIDn.TabIndex = 93
        '
        'LabelControl75
        '
        Me.LabelControl75.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl75.Appearance.Options.UseFont = True
        Me.LabelControl75.Location = New System.Drawing.Point(687, 351)
        Me.LabelControl75.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl75.Name = "LabelControl75"
        Me.LabelControl75.Size = New System.Drawing.Size(138, 13)
        Me.LabelControl75.TabIndex = 91
        Me.LabelControl75.Text = "Measured operating time (ms)"
        '
        'MainSwitchRCDmS
        '
        Me.MainSwitchRCDmS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainSwitchRCDmS.Location = New System.Drawing.Point(839, 319)
        Me.MainSwitchRCDmS.Margin = New System.Windows.Forms.Padding(4)
        Me.MainSwitchRCDmS.Name = "MainSwitchRCDmS"
        Me.MainSwitchRCDmS.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MainSwitchRCDmS.Properties.Appearance.Options.UseFont = True
        Me.MainSwitchRCDmS.Size = New System.Drawing.Size(144, 20)
        Me.MainSwitchRCDmS.TabIndex = 90
        '
        'LabelControl73
        '
        Me.LabelControl73.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl73.Appearance.Options.UseFont = True
        Me.LabelControl73.Location = New System.Drawing.Point(687, 322)
        Me.LabelControl73.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl73.Name = "LabelControl73"
        Me.LabelControl73.Size = New System.Drawing.Size(101, 13)
        Me.LabelControl73.TabIndex = 87
        Me.LabelControl73.Text = "Rated time delay (ms)"
        '
        'ComboBoxEditMainSwitchRCDIdn
        '
        Me.ComboBoxEditMainSwitchRCDIdn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEditMainSwitchRCDIdn.Location = New System.Drawing.Point(839, 290)
        Me.ComboBoxEditMainSwitchRCDIdn.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchRCDIdn.Name = "ComboBoxEditMainSwitchRCDIdn"
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchRCDIdn.Properties.Items.AddRange(New Object() {"10", "30", "100", "300", "500", "1000", "3000", "5000", "10000", "N/A"})
        Me.ComboBoxEditMainSwitchRCDIdn.Size = New System.Drawing.Size(144, 20)
        Me.ComboBoxEditMainSwitchRCDIdn.TabIndex = 85
        '
        'LabelControl69
        '
        Me.LabelControl69.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl69.Appearance.Options.UseFont = True
        Me.LabelControl69.Location = New System.Drawing.Point(687, 287)
        Me.LabelControl69.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl69.Name = "LabelControl69"
        Me.LabelControl69.Size = New System.Drawing.Size(75, 26)
        Me.LabelControl69.TabIndex = 84
        Me.LabelControl69.Text = "Rated residual" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current l∆n (mA)"
        '
        'LabelControl68
        '
        Me.LabelControl68.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl68.Appearance.Options.UseFont = True
        Me.LabelControl68.Location = New System.Drawing.Point(685, 228)
        Me.LabelControl68.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl68.Name = "LabelControl68"
        Me.LabelControl68.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl68.TabIndex = 83
        Me.LabelControl68.Text = "If RCD main switch"
        '
        'ComboBoxEditSupplyConductorMaterial
        '
        Me.ComboBoxEditSupplyConductorMaterial.Location = New System.Drawing.Point(569, 263)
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
        Me.LabelControl66.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl66.Appearance.Options.UseFont = True
        Me.LabelControl66.Location = New System.Drawing.Point(508, 310)
        Me.LabelControl66.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(53, 39)
        Me.LabelControl66.TabIndex = 80
        Me.LabelControl66.Text = "Supply" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "conductors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "csa (mm²)"
        '
        'ComboBoxEditSupplyConductorCSA
        '
        Me.ComboBoxEditSupplyConductorCSA.Location = New System.Drawing.Point(569, 329)
        Me.ComboBoxEditSupplyConductorCSA.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditSupplyConductorCSA.Name = "ComboBoxEditSupplyConductorCSA"
        Me.ComboBoxEditSupplyConductorCSA.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditSupplyConductorCSA.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditSupplyConductorCSA.Size = New System.Drawing.Size(83, 20)
        Me.ComboBoxEditSupplyConductorCSA.TabIndex = 84
        '
        'LabelControl65
        '
        Me.LabelControl65.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl65.Appearance.Options.UseFont = True
        Me.LabelControl65.Location = New System.Drawing.Point(508, 247)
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
        Me.LabelControl63.Location = New System.Drawing.Point(479, 352)
        Me.LabelControl63.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl63.TabIndex = 77
        Me.LabelControl63.Text = "V"
        '
        'TextEditMainSwitchVoltage
        '
        Me.TextEditMainSwitchVoltage.Location = New System.Drawing.Point(411, 348)
        Me.TextEditMainSwitchVoltage.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchVoltage.Name = "TextEditMainSwitchVoltage"
        Me.TextEditMainSwitchVoltage.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchVoltage.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchVoltage.Size = New System.Drawing.Size(60, 20)
        Me.TextEditMainSwitchVoltage.TabIndex = 76
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl64.Appearance.Options.UseFont = True
        Me.LabelControl64.Location = New System.Drawing.Point(317, 349)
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
        Me.LabelControl61.Location = New System.Drawing.Point(479, 311)
        Me.LabelControl61.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl61.TabIndex = 74
        Me.LabelControl61.Text = "A"
        '
        'TextEditMainSwitchSetting
        '
        Me.TextEditMainSwitchSetting.Location = New System.Drawing.Point(411, 307)
        Me.TextEditMainSwitchSetting.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchSetting.Name = "TextEditMainSwitchSetting"
        Me.TextEditMainSwitchSetting.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchSetting.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchSetting.Size = New System.Drawing.Size(60, 20)
        Me.TextEditMainSwitchSetting.TabIndex = 73
        '
        'LabelControl62
        '
        Me.LabelControl62.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl62.Appearance.Options.UseFont = True
        Me.LabelControl62.Location = New System.Drawing.Point(317, 301)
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
        Me.LabelControl59.Location = New System.Drawing.Point(479, 270)
        Me.LabelControl59.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl59.Name = "LabelControl59"
        Me.LabelControl59.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl59.TabIndex = 71
        Me.LabelControl59.Text = "A"
        '
        'TextEditMainSwitchRating
        '
        Me.TextEditMainSwitchRating.Location = New System.Drawing.Point(411, 266)
        Me.TextEditMainSwitchRating.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMainSwitchRating.Name = "TextEditMainSwitchRating"
        Me.TextEditMainSwitchRating.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMainSwitchRating.Properties.Appearance.Options.UseFont = True
        Me.TextEditMainSwitchRating.Size = New System.Drawing.Size(60, 20)
        Me.TextEditMainSwitchRating.TabIndex = 70
        '
        'LabelControl60
        '
        Me.LabelControl60.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl60.Appearance.Options.UseFont = True
        Me.LabelControl60.Location = New System.Drawing.Point(317, 267)
        Me.LabelControl60.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(63, 13)
        Me.LabelControl60.TabIndex = 69
        Me.LabelControl60.Text = "Current rating"
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl58.Appearance.Options.UseFont = True
        Me.LabelControl58.Location = New System.Drawing.Point(8, 348)
        Me.LabelControl58.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl58.TabIndex = 67
        Me.LabelControl58.Text = "Number of poles"
        '
        'ComboBoxEditMainSwitchPoles
        '
        Me.ComboBoxEditMainSwitchPoles.Location = New System.Drawing.Point(7, 364)
        Me.ComboBoxEditMainSwitchPoles.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditMainSwitchPoles.Name = "ComboBoxEditMainSwitchPoles"
        Me.ComboBoxEditMainSwitchPoles.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditMainSwitchPoles.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditMainSwitchPoles.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditMainSwitchPoles.Properties.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.ComboBoxEditMainSwitchPoles.Size = New System.Drawing.Size(158, 20)
        Me.ComboBoxEditMainSwitchPoles.TabIndex = 68
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl57.Appearance.Options.UseFont = True
        Me.LabelControl57.Location = New System.Drawing.Point(10, 299)
        Me.LabelControl57.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl57.TabIndex = 65
        Me.LabelControl57.Text = "Type BS(EN)"
        '
        'ComboBoxEditMainSwitchBSEN
        '
        Me.ComboBoxEditMainSwitchBSEN.Location = New System.Drawing.Point(9, 315)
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
        Me.LabelControl56.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl56.Appearance.Options.UseFont = True
        Me.LabelControl56.Location = New System.Drawing.Point(14, 230)
        Me.LabelControl56.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New System.Drawing.Size(244, 13)
        Me.LabelControl56.TabIndex = 64
        Me.LabelControl56.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        '
        'ComboBoxEditElectrodeMethidMeasurement
        '
        Me.ComboBoxEditElectrodeMethidMeasurement.Location = New System.Drawing.Point(350, 136)
        Me.ComboBoxEditElectrodeMethidMeasurement.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditElectrodeMethidMeasurement.Name = "ComboBoxEditElectrodeMethidMeasurement"
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditElectrodeMethidMeasurement.Properties.Items.AddRange(New Object() {"Test Method 1 (3 wire)", "Test Method 1 (4 wire)", "Test Method 2 (Loop Tester)", "Simplified Method", "LIM", "N/A"})
        Me.ComboBoxEditElectrodeMethidMeasurement.Size = New System.Drawing.Size(425, 20)
        Me.ComboBoxEditElectrodeMethidMeasurement.TabIndex = 51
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
        Me.Panel7.TabIndex = 52
        '
        'RadioButtonMeansOfEarthingDistributor
        '
        Me.RadioButtonMeansOfEarthingDistributor.AutoSize = True
        Me.RadioButtonMeansOfEarthingDistributor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.RadioButtonMeansOfEarthingElectrode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.LabelControl49.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.LabelControl50.Location = New System.Drawing.Point(421, 78)
        Me.LabelControl50.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl50.TabIndex = 53
        Me.LabelControl50.Text = "Ω"
        '
        'TextEditElectrodeLocation
        '
        Me.TextEditElectrodeLocation.Location = New System.Drawing.Point(350, 108)
        Me.TextEditElectrodeLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditElectrodeLocation.Name = "TextEditElectrodeLocation"
        Me.TextEditElectrodeLocation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditElectrodeLocation.Properties.Appearance.Options.UseFont = True
        Me.TextEditElectrodeLocation.Size = New System.Drawing.Size(425, 20)
        Me.TextEditElectrodeLocation.TabIndex = 50
        '
        'LabelControl51
        '
        Me.LabelControl51.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.TextEditElectrodeResistance.Location = New System.Drawing.Point(350, 78)
        Me.TextEditElectrodeResistance.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditElectrodeResistance.Name = "TextEditElectrodeResistance"
        Me.TextEditElectrodeResistance.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditElectrodeResistance.Properties.Appearance.Options.UseFont = True
        Me.TextEditElectrodeResistance.Size = New System.Drawing.Size(63, 20)
        Me.TextEditElectrodeResistance.TabIndex = 49
        '
        'LabelControl52
        '
        Me.LabelControl52.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.LabelControl53.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.LabelControl54.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.LabelControl70.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.ComboBoxEditElectrodeType.Location = New System.Drawing.Point(350, 51)
        Me.ComboBoxEditElectrodeType.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditElectrodeType.Name = "ComboBoxEditElectrodeType"
        Me.ComboBoxEditElectrodeType.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditElectrodeType.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditElectrodeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditElectrodeType.Properties.Items.AddRange(New Object() {"Earth Rod", "Earth Mat", "Copper Plate", "Building Structure", "Tape", "LIM", "N/A"})
        Me.ComboBoxEditElectrodeType.Size = New System.Drawing.Size(165, 20)
        Me.ComboBoxEditElectrodeType.TabIndex = 48
        '
        'PanelMaxDemand
        '
        Me.PanelMaxDemand.Controls.Add(Me.LabelControl48)
        Me.PanelMaxDemand.Controls.Add(Me.TextEditMaxDemand)
        Me.PanelMaxDemand.Controls.Add(Me.Panel4)
        Me.PanelMaxDemand.Controls.Add(Me.LabelControl55)
        Me.PanelMaxDemand.Controls.Add(Me.ComboBoxEditProterctiveMeasurementsForShock)
        Me.PanelMaxDemand.Controls.Add(Me.Label3)
        Me.PanelMaxDemand.Location = New System.Drawing.Point(0, 160)
        Me.PanelMaxDemand.Name = "PanelMaxDemand"
        Me.PanelMaxDemand.Size = New System.Drawing.Size(983, 59)
        Me.PanelMaxDemand.TabIndex = 133
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl48.Appearance.Options.UseFont = True
        Me.LabelControl48.Location = New System.Drawing.Point(4, 12)
        Me.LabelControl48.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(87, 13)
        Me.LabelControl48.TabIndex = 59
        Me.LabelControl48.Text = "Maximum Demand"
        '
        'TextEditMaxDemand
        '
        Me.TextEditMaxDemand.Location = New System.Drawing.Point(4, 34)
        Me.TextEditMaxDemand.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMaxDemand.Name = "TextEditMaxDemand"
        Me.TextEditMaxDemand.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.TextEditMaxDemand.Properties.Appearance.Options.UseFont = True
        Me.TextEditMaxDemand.Size = New System.Drawing.Size(105, 22)
        Me.TextEditMaxDemand.TabIndex = 53
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.RadioButtonMaxDemandInKVA)
        Me.Panel4.Controls.Add(Me.RadioButtonMaxDemandInAmperes)
        Me.Panel4.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Panel4.Location = New System.Drawing.Point(133, 29)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(148, 28)
        Me.Panel4.TabIndex = 54
        '
        'RadioButtonMaxDemandInKVA
        '
        Me.RadioButtonMaxDemandInKVA.AutoSize = True
        Me.RadioButtonMaxDemandInKVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RadioButtonMaxDemandInKVA.Location = New System.Drawing.Point(4, 2)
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
        Me.RadioButtonMaxDemandInAmperes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RadioButtonMaxDemandInAmperes.Location = New System.Drawing.Point(62, 1)
        Me.RadioButtonMaxDemandInAmperes.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMaxDemandInAmperes.Name = "RadioButtonMaxDemandInAmperes"
        Me.RadioButtonMaxDemandInAmperes.Size = New System.Drawing.Size(66, 17)
        Me.RadioButtonMaxDemandInAmperes.TabIndex = 20
        Me.RadioButtonMaxDemandInAmperes.TabStop = True
        Me.RadioButtonMaxDemandInAmperes.Text = "Amperes"
        Me.RadioButtonMaxDemandInAmperes.UseVisualStyleBackColor = True
        '
        'LabelControl55
        '
        Me.LabelControl55.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl55.Appearance.Options.UseFont = True
        Me.LabelControl55.Location = New System.Drawing.Point(375, 12)
        Me.LabelControl55.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New System.Drawing.Size(208, 13)
        Me.LabelControl55.TabIndex = 62
        Me.LabelControl55.Text = "Protective measure(s) against electric shock"
        '
        'ComboBoxEditProterctiveMeasurementsForShock
        '
        Me.ComboBoxEditProterctiveMeasurementsForShock.Location = New System.Drawing.Point(376, 35)
        Me.ComboBoxEditProterctiveMeasurementsForShock.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEditProterctiveMeasurementsForShock.Name = "ComboBoxEditProterctiveMeasurementsForShock"
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEditProterctiveMeasurementsForShock.Properties.Items.AddRange(New Object() {"ADS (Automatic Disconnection of Supply)", "Use of class ll equipment", "Non-conducting location", "Earth free local bonding", "Electrical Separation", "N/A"})
        Me.ComboBoxEditProterctiveMeasurementsForShock.Size = New System.Drawing.Size(397, 20)
        Me.ComboBoxEditProterctiveMeasurementsForShock.TabIndex = 55
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(5, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(972, 2)
        Me.Label3.TabIndex = 96
        Me.Label3.Text = "   "
        '
        'ExtraSupplySettings1
        '
        Me.ExtraSupplySettings1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtraSupplySettings1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ExtraSupplySettings1.Location = New System.Drawing.Point(6, 344)
        Me.ExtraSupplySettings1.Margin = New System.Windows.Forms.Padding(4)
        Me.ExtraSupplySettings1.Name = "ExtraSupplySettings1"
        Me.ExtraSupplySettings1.Size = New System.Drawing.Size(990, 387)
        Me.ExtraSupplySettings1.TabIndex = 3
        '
        'EICR_Page3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ExtraSupplySettings1)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.GroupControl4)
        Me.Controls.Add(Me.GroupControl2)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1000, 1366)
        Me.Name = "EICR_Page3"
        Me.Size = New System.Drawing.Size(1000, 1366)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.DateNextInspection.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNextInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditSetNextInspectionDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.I_NextInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.Inspection_tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspection_reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspection_postcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.TextEditMainSwitchLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ComboBoxEditElectrodeMethidMeasurement.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.TextEditElectrodeLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditElectrodeResistance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEditElectrodeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMaxDemand.ResumeLayout(False)
        Me.PanelMaxDemand.PerformLayout()
        CType(Me.TextEditMaxDemand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.ComboBoxEditProterctiveMeasurementsForShock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
