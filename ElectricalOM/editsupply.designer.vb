Partial Class editsupply
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(editsupply))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.LabelPf_3ph = New System.Windows.Forms.Label()
        Me.TextBoxPF_3ph = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxIsc3ph = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxZp = New System.Windows.Forms.TextBox()
        Me.LabelIef = New System.Windows.Forms.Label()
        Me.TextBoxIef = New System.Windows.Forms.TextBox()
        Me.TextBoxZe = New System.Windows.Forms.TextBox()
        Me.LabelZe = New System.Windows.Forms.Label()
        Me.GroupBoxEF = New System.Windows.Forms.GroupBox()
        Me.TextBoxRA_IEF = New System.Windows.Forms.TextBox()
        Me.LabelRA_EF = New System.Windows.Forms.Label()
        Me.PanelEFAdv = New System.Windows.Forms.Panel()
        Me.TextBoxXef = New System.Windows.Forms.TextBox()
        Me.Labelpf_ef = New System.Windows.Forms.Label()
        Me.TextBoxRef = New System.Windows.Forms.TextBox()
        Me.TextBoxPF_ef = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBoxIp = New System.Windows.Forms.GroupBox()
        Me.Panel3PhAdv = New System.Windows.Forms.Panel()
        Me.TextBoxXp = New System.Windows.Forms.TextBox()
        Me.TextBoxRp = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.NumericUpDownLightsVD = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownVoltageRiseLimit = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.LinkLabelVoltageRegulation = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxTxClass = New System.Windows.Forms.PictureBox()
        Me.ComboBoxCoolingClass = New System.Windows.Forms.ComboBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.LabelTxClass = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.NumericUpDownContLoadkVA = New System.Windows.Forms.NumericUpDown()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.LinkLabelTolerance = New System.Windows.Forms.LinkLabel()
        Me.PictureBoxPf = New System.Windows.Forms.PictureBox()
        Me.ButtonPfCalc = New System.Windows.Forms.Button()
        Me.PictureBoxLoadCapacity = New System.Windows.Forms.PictureBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ButtonCalcIsc = New System.Windows.Forms.Button()
        Me.NumericUpDownkVA = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownZper = New System.Windows.Forms.NumericUpDown()
        Me.PanelXo = New System.Windows.Forms.Panel()
        Me.NumericUpDownGenXst = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownXo = New System.Windows.Forms.NumericUpDown()
        Me.LabelXo = New System.Windows.Forms.Label()
        Me.LabelGenXd = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.LabelMulti = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.PanelTransformer = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDownPrimaryV = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownMVA = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBoxShortCircuitSetting = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonSimplified = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAdvanced = New System.Windows.Forms.RadioButton()
        Me.NumericUpDownTransformerV = New System.Windows.Forms.NumericUpDown()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBoxExtraCables = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CheckBoxUseEarthingConductor = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PanelTT_Ief = New System.Windows.Forms.Panel()
        Me.TextBoxTT_Ief = New System.Windows.Forms.TextBox()
        Me.TextBoxTT_Ze = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NumericUpDownRa_electrode = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New ElectricalOMCommon.RegToolTip(Me.components)
        Me.ButtonArcFlashStudy = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelEqTagColor = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageSupplyMethod = New System.Windows.Forms.TabPage()
        Me.PictureBoxReg411_3_1_2 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxReg411_3_1_2 = New System.Windows.Forms.CheckBox()
        Me.PictureBoxConnection = New System.Windows.Forms.PictureBox()
        Me.GroupBoxIpn = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxZpn = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBoxIsc1ph = New System.Windows.Forms.TextBox()
        Me.Panel1phAdv = New System.Windows.Forms.Panel()
        Me.TextBoxRpn = New System.Windows.Forms.TextBox()
        Me.TextBoxPF_1ph = New System.Windows.Forms.TextBox()
        Me.TextBoxXpn = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TextBoxMotorContribution = New System.Windows.Forms.TextBox()
        Me.TextBoxCmin = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextBoxCmax = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBoxIscMin = New System.Windows.Forms.TextBox()
        Me.TextBoxIscMax = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.LabelTPNV = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ComboBoxTN_Type = New System.Windows.Forms.ComboBox()
        Me.LabelPhase = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelSourceCharacteristics = New System.Windows.Forms.Panel()
        Me.ComboBoxNEC_List = New System.Windows.Forms.ComboBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.ComboBoxConnection = New System.Windows.Forms.ComboBox()
        Me.ComboBoxPhase = New System.Windows.Forms.ComboBox()
        Me.ComboBoxTNCStype = New System.Windows.Forms.ComboBox()
        Me.TabPageEarthing = New System.Windows.Forms.TabPage()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBoxEarthingCoductorInfo = New System.Windows.Forms.PictureBox()
        Me.PictureBoxEarthConductorAdiabatic = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rdbSimple = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.rdbCalculator = New System.Windows.Forms.RadioButton()
        Me.rdbManually = New System.Windows.Forms.RadioButton()
        Me.PictureBoxElectrodeTN = New System.Windows.Forms.PictureBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.CableSelectionControlEarthingConductor = New CableSelectionControl()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonTableCheck = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAdiabaticCheck = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxBondingMaterial = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBoxBonding = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ComboBoxBondingConductor = New System.Windows.Forms.ComboBox()
        Me.CheckBoxUseBondingConductor = New System.Windows.Forms.CheckBox()
        Me.TextBoxNotesForEarthing = New ElectricalOMCommon.TextBoxEx()
        Me.TabPageOthers = New System.Windows.Forms.TabPage()
        Me.CheckBoxIncomerOverload = New System.Windows.Forms.CheckBox()
        Me.GroupBoxShowSymbols = New System.Windows.Forms.GroupBox()
        Me.CheckBoxShowEACDevice = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowMeter = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowTail = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxUseEACProtection = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxMeterTail = New System.Windows.Forms.PictureBox()
        Me.CheckBoxMeterTail = New System.Windows.Forms.CheckBox()
        Me.GroupBoxVELROTECAirGround = New System.Windows.Forms.GroupBox()
        Me.RadioButtonVELROTECGround = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVELROTECAir = New System.Windows.Forms.RadioButton()
        Me.GroupBoxMeterTail = New System.Windows.Forms.GroupBox()
        Me.CableSelectionControlMeterTail = New CableSelectionControl()
        Me.GroupBoxEACProtection = New System.Windows.Forms.GroupBox()
        Me.PictureBoxDeviceIcu = New System.Windows.Forms.PictureBox()
        Me.PictureBoxMaxDemand = New System.Windows.Forms.PictureBox()
        Me.ProtectiveDeviceSelectorControlEAC = New ProtectiveDeviceSelectorControl()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.TabPagePremises = New System.Windows.Forms.TabPage()
        Me.CheckBoxCopyPremisses = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.SystemDetailsControl1 = New SystemDetailsControl()
        Me.TabPageProsumer = New System.Windows.Forms.TabPage()
        Me.CheckBoxProsumer = New System.Windows.Forms.CheckBox()
        Me.PanelProsumer = New System.Windows.Forms.Panel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBoxTotalDemand = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TextBoxProsumerA = New System.Windows.Forms.TextBox()
        Me.PictureBoxProsumer = New System.Windows.Forms.PictureBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TextBoxSourceLoad = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.TextBoxLoadProsumer = New System.Windows.Forms.TextBox()
        Me.TextBoxLoadRenewables = New System.Windows.Forms.TextBox()
        Me.LabelLoadBESS = New System.Windows.Forms.Label()
        Me.TextBoxLoadBESS = New System.Windows.Forms.TextBox()
        Me.LabelLoadBESSkVA = New System.Windows.Forms.Label()
        Me.CheckBoxBESSSupportsPeak = New System.Windows.Forms.CheckBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TabPageHV = New System.Windows.Forms.TabPage()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TextBoxTxInrushCurrentSec = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxTxInrushCurrent = New ElectricalOMCommon.TextBoxEx()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.PanelArcFlash = New System.Windows.Forms.Panel()
        Me.CheckBoxArcFlash = New System.Windows.Forms.CheckBox()
        Me.GroupBoxArcFlash = New System.Windows.Forms.GroupBox()
        Me.PanelUseMVCable = New System.Windows.Forms.Panel()
        Me.CheckBoxUseMVCable = New System.Windows.Forms.CheckBox()
        Me.GroupBoxMVCable = New System.Windows.Forms.GroupBox()
        Me.PictureBoxMVCable = New System.Windows.Forms.PictureBox()
        Me.MvCableSelection1 = New MVCableSelection()
        Me.PanelCTUse = New System.Windows.Forms.Panel()
        Me.CheckBoxUseCT = New System.Windows.Forms.CheckBox()
        Me.GroupBoxCT = New System.Windows.Forms.GroupBox()
        Me.PictureBoxCT = New System.Windows.Forms.PictureBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBoxCTRatioCheckIs = New ElectricalOMCommon.TextBoxEx()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBoxCTRatioCheckIsc = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCTRATIO = New ElectricalOMCommon.TextBoxEx()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.NumericUpDownCT_out = New NumericUpDownNoScroll()
        Me.NumericUpDownCT_In = New NumericUpDownNoScroll()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CheckBoxMV = New System.Windows.Forms.CheckBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBoxUseHVProtection = New System.Windows.Forms.CheckBox()
        Me.GroupBox1HV = New System.Windows.Forms.GroupBox()
        Me.PictureBoxHVDeviceIn = New System.Windows.Forms.PictureBox()
        Me.ProtectiveDeviceSelectorControlHV = New ProtectiveDeviceSelectorControl()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBoxIbLV = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIbHV = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxSecondaryV = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxPrimaryV = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxHVRatingForDevice = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxSecondaryLoad = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxLoadPrimary = New ElectricalOMCommon.TextBoxEx()
        Me.NumericUpDownInrushDuration = New NumericUpDownNoScroll()
        Me.NumericUpDownInrushMultiplier = New NumericUpDownNoScroll()
        Me.NumericUpDownHVRatingPercent = New NumericUpDownNoScroll()
        Me.TabPageOther = New System.Windows.Forms.TabPage()
        Me.LabelEqTag = New System.Windows.Forms.Label()
        Me.LabelElStatus = New System.Windows.Forms.Label()
        Me.ComboBoxElStatus = New System.Windows.Forms.ComboBox()
        Me.LabelElStatusComment = New System.Windows.Forms.Label()
        Me.TextBoxElStatusComment = New System.Windows.Forms.TextBox()
        Me.TextBoxEqTag = New ElectricalOMCommon.TextBoxEx()
        Me.ButtonSelectTag = New System.Windows.Forms.Button()
        Me.txbBocDesc = New ElectricalOMCommon.TextBoxEx()
        Me.lblBoqDesc = New System.Windows.Forms.Label()
        Me.TextBoxPartNo = New ElectricalOMCommon.TextBoxEx()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.PictureBoxHVDiscrimination = New System.Windows.Forms.PictureBox()
        Me.DiscrBtn = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ComboBoxParallel = New System.Windows.Forms.ComboBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.GroupBoxEF.SuspendLayout()
        Me.PanelEFAdv.SuspendLayout()
        Me.GroupBoxIp.SuspendLayout()
        Me.Panel3PhAdv.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDownLightsVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownVoltageRiseLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBoxTxClass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownContLoadkVA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxPf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLoadCapacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownkVA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownZper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelXo.SuspendLayout()
        CType(Me.NumericUpDownGenXst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownXo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTransformer.SuspendLayout()
        CType(Me.NumericUpDownPrimaryV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMVA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxShortCircuitSetting.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTransformerV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.PanelTT_Ief.SuspendLayout()
        CType(Me.NumericUpDownRa_electrode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageSupplyMethod.SuspendLayout()
        CType(Me.PictureBoxReg411_3_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxIpn.SuspendLayout()
        Me.Panel1phAdv.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSourceCharacteristics.SuspendLayout()
        Me.TabPageEarthing.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBoxEarthingCoductorInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxEarthConductorAdiabatic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBoxElectrodeTN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PictureBoxBonding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageOthers.SuspendLayout()
        Me.GroupBoxShowSymbols.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxMeterTail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVELROTECAirGround.SuspendLayout()
        Me.GroupBoxMeterTail.SuspendLayout()
        Me.GroupBoxEACProtection.SuspendLayout()
        CType(Me.PictureBoxDeviceIcu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxMaxDemand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPagePremises.SuspendLayout()
        Me.TabPageProsumer.SuspendLayout()
        Me.PanelProsumer.SuspendLayout()
        CType(Me.PictureBoxProsumer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageHV.SuspendLayout()
        Me.PanelArcFlash.SuspendLayout()
        Me.GroupBoxArcFlash.SuspendLayout()
        Me.PanelUseMVCable.SuspendLayout()
        Me.GroupBoxMVCable.SuspendLayout()
        CType(Me.PictureBoxMVCable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCTUse.SuspendLayout()
        Me.GroupBoxCT.SuspendLayout()
        CType(Me.PictureBoxCT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCT_out, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCT_In, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1HV.SuspendLayout()
        CType(Me.PictureBoxHVDeviceIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownInrushDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownInrushMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownHVRatingPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageOther.SuspendLayout()
        CType(Me.PictureBoxHVDiscrimination, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(14, 647)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 18
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(100, 647)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 19
        Me.Cancel_Button.Text = "Cancel"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(150, 7)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(182, 23)
        Me.ComboBox1.TabIndex = 7
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"TN", "TT", "IT"})
        Me.ComboBox2.Location = New System.Drawing.Point(181, 84)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(73, 23)
        Me.ComboBox2.TabIndex = 4
        '
        'LabelPf_3ph
        '
        Me.LabelPf_3ph.AutoSize = True
        Me.LabelPf_3ph.Location = New System.Drawing.Point(19, 46)
        Me.LabelPf_3ph.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPf_3ph.Name = "LabelPf_3ph"
        Me.LabelPf_3ph.Size = New System.Drawing.Size(24, 15)
        Me.LabelPf_3ph.TabIndex = 5
        Me.LabelPf_3ph.Text = "p.f."
        Me.LabelPf_3ph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LabelPf_3ph, "Power factor for short-circuit")
        '
        'TextBoxPF_3ph
        '
        Me.TextBoxPF_3ph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPF_3ph.Location = New System.Drawing.Point(51, 44)
        Me.TextBoxPF_3ph.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPF_3ph.Name = "TextBoxPF_3ph"
        Me.TextBoxPF_3ph.ReadOnly = True
        Me.TextBoxPF_3ph.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxPF_3ph.TabIndex = 11
        Me.TextBoxPF_3ph.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 35)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Ipf(kΑ)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxIsc3ph
        '
        Me.TextBoxIsc3ph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIsc3ph.Location = New System.Drawing.Point(55, 32)
        Me.TextBoxIsc3ph.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIsc3ph.Name = "TextBoxIsc3ph"
        Me.TextBoxIsc3ph.ReadOnly = True
        Me.TextBoxIsc3ph.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxIsc3ph.TabIndex = 9
        Me.TextBoxIsc3ph.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(149, 36)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Zpf(Ω)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxZp
        '
        Me.TextBoxZp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxZp.Location = New System.Drawing.Point(200, 32)
        Me.TextBoxZp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxZp.Name = "TextBoxZp"
        Me.TextBoxZp.ReadOnly = True
        Me.TextBoxZp.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxZp.TabIndex = 10
        Me.TextBoxZp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelIef
        '
        Me.LabelIef.AutoSize = True
        Me.LabelIef.Location = New System.Drawing.Point(7, 33)
        Me.LabelIef.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelIef.Name = "LabelIef"
        Me.LabelIef.Size = New System.Drawing.Size(42, 15)
        Me.LabelIef.TabIndex = 13
        Me.LabelIef.Text = "Ief(kΑ)"
        Me.LabelIef.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxIef
        '
        Me.TextBoxIef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIef.Location = New System.Drawing.Point(62, 31)
        Me.TextBoxIef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIef.Name = "TextBoxIef"
        Me.TextBoxIef.ReadOnly = True
        Me.TextBoxIef.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxIef.TabIndex = 12
        Me.TextBoxIef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxZe
        '
        Me.TextBoxZe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxZe.Location = New System.Drawing.Point(198, 31)
        Me.TextBoxZe.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxZe.Name = "TextBoxZe"
        Me.TextBoxZe.ReadOnly = True
        Me.TextBoxZe.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxZe.TabIndex = 13
        Me.TextBoxZe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelZe
        '
        Me.LabelZe.AutoSize = True
        Me.LabelZe.Location = New System.Drawing.Point(152, 33)
        Me.LabelZe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelZe.Name = "LabelZe"
        Me.LabelZe.Size = New System.Drawing.Size(37, 15)
        Me.LabelZe.TabIndex = 15
        Me.LabelZe.Text = "Ζe(Ω)"
        Me.LabelZe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxEF
        '
        Me.GroupBoxEF.Controls.Add(Me.TextBoxRA_IEF)
        Me.GroupBoxEF.Controls.Add(Me.LabelRA_EF)
        Me.GroupBoxEF.Controls.Add(Me.LabelIef)
        Me.GroupBoxEF.Controls.Add(Me.TextBoxZe)
        Me.GroupBoxEF.Controls.Add(Me.TextBoxIef)
        Me.GroupBoxEF.Controls.Add(Me.LabelZe)
        Me.GroupBoxEF.Controls.Add(Me.PanelEFAdv)
        Me.GroupBoxEF.Location = New System.Drawing.Point(575, 342)
        Me.GroupBoxEF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxEF.Name = "GroupBoxEF"
        Me.GroupBoxEF.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxEF.Size = New System.Drawing.Size(268, 143)
        Me.GroupBoxEF.TabIndex = 14
        Me.GroupBoxEF.TabStop = False
        Me.GroupBoxEF.Text = "Προσδοκόμενο Bραχυκύκλωμα προς τη Γη"
        '
        'TextBoxRA_IEF
        '
        Me.TextBoxRA_IEF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRA_IEF.Location = New System.Drawing.Point(198, 57)
        Me.TextBoxRA_IEF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxRA_IEF.Name = "TextBoxRA_IEF"
        Me.TextBoxRA_IEF.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxRA_IEF.TabIndex = 27
        Me.TextBoxRA_IEF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBoxRA_IEF, "Earthing electrode resistance")
        '
        'LabelRA_EF
        '
        Me.LabelRA_EF.AutoSize = True
        Me.LabelRA_EF.Location = New System.Drawing.Point(149, 59)
        Me.LabelRA_EF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRA_EF.Name = "LabelRA_EF"
        Me.LabelRA_EF.Size = New System.Drawing.Size(37, 15)
        Me.LabelRA_EF.TabIndex = 28
        Me.LabelRA_EF.Text = "Re(Ω)"
        Me.LabelRA_EF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LabelRA_EF, "Earthing electrode resistance")
        '
        'PanelEFAdv
        '
        Me.PanelEFAdv.Controls.Add(Me.TextBoxXef)
        Me.PanelEFAdv.Controls.Add(Me.Labelpf_ef)
        Me.PanelEFAdv.Controls.Add(Me.TextBoxRef)
        Me.PanelEFAdv.Controls.Add(Me.TextBoxPF_ef)
        Me.PanelEFAdv.Controls.Add(Me.Label13)
        Me.PanelEFAdv.Controls.Add(Me.Label15)
        Me.PanelEFAdv.Location = New System.Drawing.Point(4, 80)
        Me.PanelEFAdv.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelEFAdv.Name = "PanelEFAdv"
        Me.PanelEFAdv.Size = New System.Drawing.Size(264, 57)
        Me.PanelEFAdv.TabIndex = 29
        '
        'TextBoxXef
        '
        Me.TextBoxXef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxXef.Location = New System.Drawing.Point(195, 30)
        Me.TextBoxXef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxXef.Name = "TextBoxXef"
        Me.TextBoxXef.ReadOnly = True
        Me.TextBoxXef.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxXef.TabIndex = 16
        Me.TextBoxXef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Labelpf_ef
        '
        Me.Labelpf_ef.AutoSize = True
        Me.Labelpf_ef.Location = New System.Drawing.Point(26, 36)
        Me.Labelpf_ef.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labelpf_ef.Name = "Labelpf_ef"
        Me.Labelpf_ef.Size = New System.Drawing.Size(24, 15)
        Me.Labelpf_ef.TabIndex = 18
        Me.Labelpf_ef.Text = "p.f."
        Me.Labelpf_ef.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Labelpf_ef, "Power factor for short-circuit")
        '
        'TextBoxRef
        '
        Me.TextBoxRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRef.Location = New System.Drawing.Point(195, 1)
        Me.TextBoxRef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxRef.Name = "TextBoxRef"
        Me.TextBoxRef.ReadOnly = True
        Me.TextBoxRef.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxRef.TabIndex = 15
        Me.TextBoxRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxPF_ef
        '
        Me.TextBoxPF_ef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPF_ef.Location = New System.Drawing.Point(58, 30)
        Me.TextBoxPF_ef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPF_ef.Name = "TextBoxPF_ef"
        Me.TextBoxPF_ef.ReadOnly = True
        Me.TextBoxPF_ef.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxPF_ef.TabIndex = 14
        Me.TextBoxPF_ef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(146, 7)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 15)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Re(Ω)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(147, 32)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 15)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Xe(Ω)"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxIp
        '
        Me.GroupBoxIp.Controls.Add(Me.Label5)
        Me.GroupBoxIp.Controls.Add(Me.TextBoxZp)
        Me.GroupBoxIp.Controls.Add(Me.Label6)
        Me.GroupBoxIp.Controls.Add(Me.TextBoxIsc3ph)
        Me.GroupBoxIp.Controls.Add(Me.Panel3PhAdv)
        Me.GroupBoxIp.Location = New System.Drawing.Point(7, 342)
        Me.GroupBoxIp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxIp.Name = "GroupBoxIp"
        Me.GroupBoxIp.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxIp.Size = New System.Drawing.Size(272, 143)
        Me.GroupBoxIp.TabIndex = 12
        Me.GroupBoxIp.TabStop = False
        Me.GroupBoxIp.Text = "Προσδοκόμενο Bραχυκύκλωμα 3ph"
        '
        'Panel3PhAdv
        '
        Me.Panel3PhAdv.Controls.Add(Me.TextBoxXp)
        Me.Panel3PhAdv.Controls.Add(Me.TextBoxPF_3ph)
        Me.Panel3PhAdv.Controls.Add(Me.LabelPf_3ph)
        Me.Panel3PhAdv.Controls.Add(Me.TextBoxRp)
        Me.Panel3PhAdv.Controls.Add(Me.Label14)
        Me.Panel3PhAdv.Controls.Add(Me.Label12)
        Me.Panel3PhAdv.Location = New System.Drawing.Point(4, 63)
        Me.Panel3PhAdv.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel3PhAdv.Name = "Panel3PhAdv"
        Me.Panel3PhAdv.Size = New System.Drawing.Size(267, 73)
        Me.Panel3PhAdv.TabIndex = 25
        '
        'TextBoxXp
        '
        Me.TextBoxXp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxXp.Location = New System.Drawing.Point(196, 46)
        Me.TextBoxXp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxXp.Name = "TextBoxXp"
        Me.TextBoxXp.ReadOnly = True
        Me.TextBoxXp.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxXp.TabIndex = 13
        Me.TextBoxXp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxRp
        '
        Me.TextBoxRp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRp.Location = New System.Drawing.Point(196, 17)
        Me.TextBoxRp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxRp.Name = "TextBoxRp"
        Me.TextBoxRp.ReadOnly = True
        Me.TextBoxRp.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxRp.TabIndex = 12
        Me.TextBoxRp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(146, 48)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 15)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Xpf(Ω)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(146, 20)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 15)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Rpf(Ω)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"50Hz", "60Hz"})
        Me.ComboBox8.Location = New System.Drawing.Point(181, 121)
        Me.ComboBox8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(73, 23)
        Me.ComboBox8.TabIndex = 6
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(7, 125)
        Me.Label60.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(136, 15)
        Me.Label60.TabIndex = 107
        Me.Label60.Text = "Συχνότητα Παροχής"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label70)
        Me.GroupBox2.Controls.Add(Me.Label67)
        Me.GroupBox2.Controls.Add(Me.Label69)
        Me.GroupBox2.Controls.Add(Me.NumericUpDownLightsVD)
        Me.GroupBox2.Controls.Add(Me.NumericUpDownVoltageRiseLimit)
        Me.GroupBox2.Controls.Add(Me.PictureBox6)
        Me.GroupBox2.Controls.Add(Me.PictureBox5)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox2.Controls.Add(Me.RadioButton5)
        Me.GroupBox2.Controls.Add(Me.Label59)
        Me.GroupBox2.Location = New System.Drawing.Point(433, 12)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(411, 141)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Μέγιστο όριο πτώσης τάσης από την αφετηρία"
        Me.GroupBox2.Visible = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(385, 120)
        Me.Label70.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(17, 15)
        Me.Label70.TabIndex = 121
        Me.Label70.Text = "%"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(214, 84)
        Me.Label67.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(84, 15)
        Me.Label67.TabIndex = 118
        Me.Label67.Text = "% Άλλη χρήση"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(7, 119)
        Me.Label69.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(199, 15)
        Me.Label69.TabIndex = 120
        Me.Label69.Text = "Renewables Voltage Drop/ Rise Limit"
        '
        'NumericUpDownLightsVD
        '
        Me.NumericUpDownLightsVD.DecimalPlaces = 1
        Me.NumericUpDownLightsVD.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownLightsVD.Location = New System.Drawing.Point(150, 81)
        Me.NumericUpDownLightsVD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownLightsVD.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDownLightsVD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownLightsVD.Name = "NumericUpDownLightsVD"
        Me.NumericUpDownLightsVD.Size = New System.Drawing.Size(58, 23)
        Me.NumericUpDownLightsVD.TabIndex = 3
        Me.NumericUpDownLightsVD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownLightsVD.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'NumericUpDownVoltageRiseLimit
        '
        Me.NumericUpDownVoltageRiseLimit.DecimalPlaces = 1
        Me.NumericUpDownVoltageRiseLimit.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownVoltageRiseLimit.Location = New System.Drawing.Point(321, 117)
        Me.NumericUpDownVoltageRiseLimit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownVoltageRiseLimit.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDownVoltageRiseLimit.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownVoltageRiseLimit.Name = "NumericUpDownVoltageRiseLimit"
        Me.NumericUpDownVoltageRiseLimit.Size = New System.Drawing.Size(58, 23)
        Me.NumericUpDownVoltageRiseLimit.TabIndex = 119
        Me.NumericUpDownVoltageRiseLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownVoltageRiseLimit.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(345, 50)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 97
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(345, 21)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 96
        Me.PictureBox5.TabStop = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(12, 51)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(291, 19)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Ιδιωτική παροχή (Φωτισμός 6%, Άλλη χρήση 8%)"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(12, 21)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(291, 19)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Δημόσια παροχή (Φωτισμός 3%, Άλλη χρήση 5%)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.DecimalPlaces = 1
        Me.NumericUpDown2.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
