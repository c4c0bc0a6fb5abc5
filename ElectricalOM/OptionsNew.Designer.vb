Partial Class OptionsNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsNew))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageProjectInfo = New System.Windows.Forms.TabPage()
        Me.ProjectInfoControl1 = New ElectricalOM.ProjectInfoControl()
        Me.TabPageDefaultUserInfo = New System.Windows.Forms.TabPage()
        Me.GroupBoxOffice = New System.Windows.Forms.GroupBox()
        Me.TextBoxFirm = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxLogo = New System.Windows.Forms.TextBox()
        Me.ButtonResetLogo = New System.Windows.Forms.Button()
        Me.TextBoxOfficeCompany = New System.Windows.Forms.TextBox()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxDesigner = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageCalculationsAndChecks = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPageConductorSizing = New System.Windows.Forms.TabPage()
        Me.PanelNEC_Checks = New System.Windows.Forms.Panel()
        Me.CheckBoxNEC_VDTempCorrection = New System.Windows.Forms.CheckBox()
        Me.PictureBoxNEC_VDTempCorrection = New System.Windows.Forms.PictureBox()
        Me.CheckBoxDisableNextSizeUp = New System.Windows.Forms.CheckBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxNEC_IEC_Shock_Checks = New System.Windows.Forms.CheckBox()
        Me.PictureBoxNEC_IEC_Checks = New System.Windows.Forms.PictureBox()
        Me.GroupBoxRing = New System.Windows.Forms.GroupBox()
        Me.GroupBoxASNZSCurves = New System.Windows.Forms.GroupBox()
        Me.LabelASNZSCurveDisconnection = New System.Windows.Forms.Label()
        Me.ComboBoxASNZSCurveDisconnection = New System.Windows.Forms.ComboBox()
        Me.CheckBoxASNZSZsTable8_1 = New System.Windows.Forms.CheckBox()
        Me.LabelASNZSCurveWithstand = New System.Windows.Forms.Label()
        Me.ComboBoxASNZSCurveWithstand = New System.Windows.Forms.ComboBox()
        Me.CheckBoxRingIn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRingCSA = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.LinkLabelCPCArmour = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelCPCNonArmour = New System.Windows.Forms.LinkLabel()
        Me.CheckBoxCPCSeparateSizeDefaultArmour = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCPCSeparateSizeDefaultNonArmour = New System.Windows.Forms.CheckBox()
        Me.ButtonApplyTempLimit = New System.Windows.Forms.Button()
        Me.CheckBoxLSZHCable = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckBoxRCDBackUp = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLSFCable = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRunTo70 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseMaxTemp = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownMaxTemp = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelBS7671_IEC_Checks = New System.Windows.Forms.Panel()
        Me.CheckBoxForceAdiabaticPhFault = New System.Windows.Forms.CheckBox()
        Me.CheckBoxASNZSHalfInVD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxASNZSVDOperatingTemp = New System.Windows.Forms.CheckBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxHarmIb = New System.Windows.Forms.CheckBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxUseCC = New System.Windows.Forms.PictureBox()
        Me.CheckBoxUseSimOverload = New System.Windows.Forms.CheckBox()
        Me.PictureBoxUseCt = New System.Windows.Forms.PictureBox()
        Me.CheckBoxUseCt = New System.Windows.Forms.CheckBox()
        Me.PictureBoxSimOverload = New System.Windows.Forms.PictureBox()
        Me.CheckBoxUseCC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDeviceRating = New System.Windows.Forms.CheckBox()
        Me.CheckBoxVDHarmonics = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFusesCheckIEC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSWACPCEffect = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRCD41_5 = New System.Windows.Forms.CheckBox()
        Me.TabPageSelecivity = New System.Windows.Forms.TabPage()
        Me.CheckBoxExcludeTolerances = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSPDSelectivity = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNoEnergyBasedSelectivity = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEarthFaultSelectivity = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButtonUseMaxIscEnd = New System.Windows.Forms.RadioButton()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.RadioButtonUseMaxIsc = New System.Windows.Forms.RadioButton()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonUseMinisc = New System.Windows.Forms.RadioButton()
        Me.CheckBoxSelectivityLetThroughEnergy = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDiscriminationSupply = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSelectivityTables = New System.Windows.Forms.CheckBox()
        Me.GroupBoxASNZSSelectivity = New System.Windows.Forms.GroupBox()
        Me.CheckBoxASNZSSelectivity80A = New System.Windows.Forms.CheckBox()
        Me.CheckBoxASNZSSelectivityRatios = New System.Windows.Forms.CheckBox()
        Me.TabPageFaultLevels = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonIcsMaxEnd = New System.Windows.Forms.RadioButton()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.RadioButtonIcsMaxStart = New System.Windows.Forms.RadioButton()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAdvancedCalcsEarth = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAdvancedCalcsMin = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAdvancedCalcs = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxLengthAllowanceInfo = New System.Windows.Forms.PictureBox()
        Me.ButtonApplyLengthAllowance = New System.Windows.Forms.Button()
        Me.CheckBoxLengthAllowance = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownLengthAllowance = New System.Windows.Forms.NumericUpDown()
        Me.LabelLengthAllowancePercent = New System.Windows.Forms.Label()
        Me.CheckBoxAdjRtemp = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseFireForEarthFaults = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEnableCurrentLimiting = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxCmax105 = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxCmax = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCmin = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.NumericUpDownArcElectronic = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.NumericUpDownArcFuses = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericUpDownArcRelay = New ElectricalOM.NumericUpDownNoScroll()
        Me.CheckBoxArcElectronic = New System.Windows.Forms.CheckBox()
        Me.CheckBoxArcFuses = New System.Windows.Forms.CheckBox()
        Me.CheckBoxArcRelay = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBoxArcLabelStyle = New System.Windows.Forms.ComboBox()
        Me.LabelArcDisconnectionDevice = New System.Windows.Forms.Label()
        Me.ComboBoxArcDisconnectionDevice = New System.Windows.Forms.ComboBox()
        Me.PictureBoxArcDisconnectionDeviceInfo = New System.Windows.Forms.PictureBox()
        Me.NumericUpDownArcWorkingDistanceLV = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NumericUpDownArcWorkingDistanceHV = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CheckBoxEnableCurrentLimitingArcFlash = New System.Windows.Forms.CheckBox()
        Me.TabPageOtherChecks = New System.Windows.Forms.TabPage()
        Me.CheckBoxNonStandardSWA = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUnknownnetErrors = New System.Windows.Forms.CheckBox()
        Me.TabPageSchematic = New System.Windows.Forms.TabPage()
        Me.LabelEmptyWayText = New System.Windows.Forms.Label()
        Me.TextBoxEmptyWayText = New System.Windows.Forms.TextBox()
        Me.PictureBoxSpecialText = New System.Windows.Forms.PictureBox()
        Me.ButtonRefreshSmall3ph = New System.Windows.Forms.Button()
        Me.CheckBoxSmall3ph = New System.Windows.Forms.CheckBox()
        Me.ButtonRefreshHideQuantity = New System.Windows.Forms.Button()
        Me.CheckBoxHideQuantity = New System.Windows.Forms.CheckBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.CheckBoxSwitchboardWaysLikeDB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPrintInactiveSourceWithNotFade = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.CheckBoxTreeMultiSources = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTreeMultiSelections = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowLength = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCompactedMode = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.PictureBoxFrame = New System.Windows.Forms.PictureBox()
        Me.ButtonUpdateDescription = New System.Windows.Forms.Button()
        Me.CheckBoxPrefixDescriptionLine = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.ComboBoxCableDisplayScheme = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBoxUseCableID = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonUpdateLabelHeight = New System.Windows.Forms.Button()
        Me.TextBoxLabelHeight = New System.Windows.Forms.TextBox()
        Me.ButtonPredefinedLabelHeight = New System.Windows.Forms.Button()
        Me.ComboBoxColorScheme = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonUpdateWayLabels = New System.Windows.Forms.Button()
        Me.ComboBoxMainSupplyOrientation = New System.Windows.Forms.ComboBox()
        Me.LabelOrientation = New System.Windows.Forms.Label()
        Me.ButtonPredefinedPhaseTxt = New System.Windows.Forms.Button()
        Me.LabelPhasePrefix = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxL2txt = New System.Windows.Forms.TextBox()
        Me.TextBoxL3txt = New System.Windows.Forms.TextBox()
        Me.TextBoxL1txt = New System.Windows.Forms.TextBox()
        Me.CheckBoxSpecialText = New System.Windows.Forms.CheckBox()
        Me.TabPageProgramOptions = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.btnImportSettings = New System.Windows.Forms.Button()
        Me.btnExportSettings = New System.Windows.Forms.Button()
        Me.ButtonSetAutoSaveFolder = New System.Windows.Forms.Button()
        Me.CheckBoxAutoSaveAll = New System.Windows.Forms.CheckBox()
        Me.CheckBoxForceDeactivate = New System.Windows.Forms.CheckBox()
        Me.GroupBoxLocalRegs = New System.Windows.Forms.GroupBox()
        Me.GroupBoxVALVANIX = New System.Windows.Forms.GroupBox()
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL = New System.Windows.Forms.CheckBox()
        Me.CheckBoxVALVANIXSpareLoadsToTCL = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseLocalRequlations = New System.Windows.Forms.CheckBox()
        Me.ComboBoxLocalRequlations = New System.Windows.Forms.ComboBox()
        Me.GroupBoxRegulation = New System.Windows.Forms.GroupBox()
        Me.CheckBoxIN_INT = New System.Windows.Forms.CheckBox()
        Me.LabelIndiaNEC = New System.Windows.Forms.Label()
        Me.ComboBoxCoreReg = New System.Windows.Forms.ComboBox()
        Me.ComboBoxRegulation = New System.Windows.Forms.ComboBox()
        Me.ComboBoxASNZSCountry = New System.Windows.Forms.ComboBox()
        Me.CheckBoxAutoSaveCircuitEditor = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDeactivateOnExit = New System.Windows.Forms.CheckBox()
        Me.ComboBoxLanguage = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.NumericUpDownAutoSaveTime = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxAutoSave = New System.Windows.Forms.CheckBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBoxFileName = New ElectricalOMCommon.TextBoxEx()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CheckBoxCurrentLimitingMessage = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShow70Warning = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ToolTip1 = New ElectricalOMCommon.RegToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPageProjectInfo.SuspendLayout()
        Me.TabPageDefaultUserInfo.SuspendLayout()
        Me.GroupBoxOffice.SuspendLayout()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageCalculationsAndChecks.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPageConductorSizing.SuspendLayout()
        Me.PanelNEC_Checks.SuspendLayout()
        CType(Me.PictureBoxNEC_VDTempCorrection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNEC_IEC_Checks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxRing.SuspendLayout()
        Me.GroupBoxASNZSCurves.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NumericUpDownMaxTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBS7671_IEC_Checks.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxUseCC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxUseCt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxSimOverload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSelecivity.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageFaultLevels.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.NumericUpDownLengthAllowance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.NumericUpDownArcElectronic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownArcFuses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownArcRelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.NumericUpDownArcWorkingDistanceLV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownArcWorkingDistanceHV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageOtherChecks.SuspendLayout()
        Me.TabPageSchematic.SuspendLayout()
        CType(Me.PictureBoxSpecialText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBoxFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabPageProgramOptions.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBoxLocalRegs.SuspendLayout()
        Me.GroupBoxVALVANIX.SuspendLayout()
        Me.GroupBoxRegulation.SuspendLayout()
        CType(Me.NumericUpDownAutoSaveTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPageProjectInfo)
        Me.TabControl1.Controls.Add(Me.TabPageDefaultUserInfo)
        Me.TabControl1.Controls.Add(Me.TabPageCalculationsAndChecks)
        Me.TabControl1.Controls.Add(Me.TabPageSchematic)
        Me.TabControl1.Controls.Add(Me.TabPageProgramOptions)
        Me.TabControl1.Location = New System.Drawing.Point(6, 5)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(822, 713)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageProjectInfo
        '
        Me.TabPageProjectInfo.AutoScroll = True
        Me.TabPageProjectInfo.Controls.Add(Me.ProjectInfoControl1)
        Me.TabPageProjectInfo.Location = New System.Drawing.Point(4, 24)
        Me.TabPageProjectInfo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageProjectInfo.Name = "TabPageProjectInfo"
        Me.TabPageProjectInfo.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageProjectInfo.Size = New System.Drawing.Size(814, 685)
        Me.TabPageProjectInfo.TabIndex = 3
        Me.TabPageProjectInfo.Text = "Στοιχεία έργου"
        Me.TabPageProjectInfo.UseVisualStyleBackColor = True
        '
        'ProjectInfoControl1
        '
        Me.ProjectInfoControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProjectInfoControl1.Location = New System.Drawing.Point(4, 3)
        Me.ProjectInfoControl1.Name = "ProjectInfoControl1"
        Me.ProjectInfoControl1.Size = New System.Drawing.Size(806, 679)
        Me.ProjectInfoControl1.TabIndex = 5
        '
        'TabPageDefaultUserInfo
        '
        Me.TabPageDefaultUserInfo.Controls.Add(Me.GroupBoxOffice)
        Me.TabPageDefaultUserInfo.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDefaultUserInfo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageDefaultUserInfo.Name = "TabPageDefaultUserInfo"
        Me.TabPageDefaultUserInfo.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageDefaultUserInfo.Size = New System.Drawing.Size(814, 685)
        Me.TabPageDefaultUserInfo.TabIndex = 0
        Me.TabPageDefaultUserInfo.Text = "Προεπιλογές χρήστη"
        Me.TabPageDefaultUserInfo.UseVisualStyleBackColor = True
        '
        'GroupBoxOffice
        '
        Me.GroupBoxOffice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxFirm)
        Me.GroupBoxOffice.Controls.Add(Me.Label14)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxLogo)
        Me.GroupBoxOffice.Controls.Add(Me.ButtonResetLogo)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxOfficeCompany)
        Me.GroupBoxOffice.Controls.Add(Me.PictureBoxLogo)
        Me.GroupBoxOffice.Controls.Add(Me.Label2)
        Me.GroupBoxOffice.Controls.Add(Me.Label5)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxDesigner)
        Me.GroupBoxOffice.Controls.Add(Me.Label1)
        Me.GroupBoxOffice.Location = New System.Drawing.Point(20, 23)
        Me.GroupBoxOffice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxOffice.Name = "GroupBoxOffice"
        Me.GroupBoxOffice.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxOffice.Size = New System.Drawing.Size(730, 349)
        Me.GroupBoxOffice.TabIndex = 38
        Me.GroupBoxOffice.TabStop = False
        Me.GroupBoxOffice.Text = "Προεπιλεγμένα στοιχεία χρήστη"
        '
        'TextBoxFirm
        '
        Me.TextBoxFirm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFirm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFirm.Location = New System.Drawing.Point(91, 25)
        Me.TextBoxFirm.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxFirm.Name = "TextBoxFirm"
        Me.TextBoxFirm.Size = New System.Drawing.Size(634, 23)
        Me.TextBoxFirm.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 29)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 15)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Εταιρεία"
        '
        'TextBoxLogo
        '
        Me.TextBoxLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLogo.Location = New System.Drawing.Point(89, 273)
        Me.TextBoxLogo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLogo.Name = "TextBoxLogo"
        Me.TextBoxLogo.ReadOnly = True
        Me.TextBoxLogo.Size = New System.Drawing.Size(634, 23)
        Me.TextBoxLogo.TabIndex = 38
        '
        'ButtonResetLogo
        '
        Me.ButtonResetLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonResetLogo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonResetLogo.Location = New System.Drawing.Point(448, 240)
        Me.ButtonResetLogo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonResetLogo.Name = "ButtonResetLogo"
        Me.ButtonResetLogo.Size = New System.Drawing.Size(88, 27)
        Me.ButtonResetLogo.TabIndex = 3
        Me.ButtonResetLogo.Text = "Επαναφορά"
        Me.ButtonResetLogo.UseVisualStyleBackColor = True
        '
        'TextBoxOfficeCompany
        '
        Me.TextBoxOfficeCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxOfficeCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOfficeCompany.Location = New System.Drawing.Point(91, 82)
        Me.TextBoxOfficeCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxOfficeCompany.Multiline = True
        Me.TextBoxOfficeCompany.Name = "TextBoxOfficeCompany"
        Me.TextBoxOfficeCompany.Size = New System.Drawing.Size(634, 57)
        Me.TextBoxOfficeCompany.TabIndex = 2
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxLogo.Location = New System.Drawing.Point(91, 145)
        Me.PictureBoxLogo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(288, 121)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLogo.TabIndex = 36
        Me.PictureBoxLogo.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 84)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Γραφείο"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 145)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 15)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Λογότυπο"
        '
        'TextBoxDesigner
        '
        Me.TextBoxDesigner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDesigner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDesigner.Location = New System.Drawing.Point(91, 53)
        Me.TextBoxDesigner.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxDesigner.Name = "TextBoxDesigner"
        Me.TextBoxDesigner.Size = New System.Drawing.Size(634, 23)
        Me.TextBoxDesigner.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 57)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Μελετητής"
        '
        'TabPageCalculationsAndChecks
        '
        Me.TabPageCalculationsAndChecks.Controls.Add(Me.TabControl2)
        Me.TabPageCalculationsAndChecks.Location = New System.Drawing.Point(4, 24)
        Me.TabPageCalculationsAndChecks.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageCalculationsAndChecks.Name = "TabPageCalculationsAndChecks"
        Me.TabPageCalculationsAndChecks.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageCalculationsAndChecks.Size = New System.Drawing.Size(814, 685)
        Me.TabPageCalculationsAndChecks.TabIndex = 1
        Me.TabPageCalculationsAndChecks.Text = "Υπολογισμοί & Ελέγχοι"
        Me.TabPageCalculationsAndChecks.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPageConductorSizing)
        Me.TabControl2.Controls.Add(Me.TabPageSelecivity)
        Me.TabControl2.Controls.Add(Me.TabPageFaultLevels)
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPageOtherChecks)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(4, 3)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(806, 679)
        Me.TabControl2.TabIndex = 1005
        '
        'TabPageConductorSizing
        '
        Me.TabPageConductorSizing.Controls.Add(Me.PanelNEC_Checks)
        Me.TabPageConductorSizing.Controls.Add(Me.GroupBoxRing)
        Me.TabPageConductorSizing.Controls.Add(Me.GroupBoxASNZSCurves)
        Me.TabPageConductorSizing.Controls.Add(Me.GroupBox6)
        Me.TabPageConductorSizing.Controls.Add(Me.PanelBS7671_IEC_Checks)
        Me.TabPageConductorSizing.Location = New System.Drawing.Point(4, 24)
        Me.TabPageConductorSizing.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageConductorSizing.Name = "TabPageConductorSizing"
        Me.TabPageConductorSizing.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageConductorSizing.Size = New System.Drawing.Size(798, 651)
        Me.TabPageConductorSizing.TabIndex = 0
        Me.TabPageConductorSizing.Text = "Διαστασιολόγηση αγωγών"
        Me.TabPageConductorSizing.UseVisualStyleBackColor = True
        '
        'PanelNEC_Checks
        '
        Me.PanelNEC_Checks.Controls.Add(Me.CheckBoxNEC_VDTempCorrection)
        Me.PanelNEC_Checks.Controls.Add(Me.PictureBoxNEC_VDTempCorrection)
        Me.PanelNEC_Checks.Controls.Add(Me.CheckBoxDisableNextSizeUp)
        Me.PanelNEC_Checks.Controls.Add(Me.PictureBox13)
        Me.PanelNEC_Checks.Controls.Add(Me.CheckBoxNEC_IEC_Shock_Checks)
        Me.PanelNEC_Checks.Controls.Add(Me.PictureBoxNEC_IEC_Checks)
        Me.PanelNEC_Checks.Location = New System.Drawing.Point(79, 108)
        Me.PanelNEC_Checks.Name = "PanelNEC_Checks"
        Me.PanelNEC_Checks.Size = New System.Drawing.Size(550, 131)
        Me.PanelNEC_Checks.TabIndex = 1029
        '
        'CheckBoxNEC_VDTempCorrection
        '
        Me.CheckBoxNEC_VDTempCorrection.AutoSize = True
        Me.CheckBoxNEC_VDTempCorrection.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxNEC_VDTempCorrection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxNEC_VDTempCorrection.Location = New System.Drawing.Point(42, 87)
        Me.CheckBoxNEC_VDTempCorrection.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxNEC_VDTempCorrection.Name = "CheckBoxNEC_VDTempCorrection"
        Me.CheckBoxNEC_VDTempCorrection.Size = New System.Drawing.Size(403, 19)
        Me.CheckBoxNEC_VDTempCorrection.TabIndex = 1031
        Me.CheckBoxNEC_VDTempCorrection.Text = "Apply resistance temperature correction to the voltage drop calculation"
        Me.CheckBoxNEC_VDTempCorrection.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxNEC_VDTempCorrection.UseVisualStyleBackColor = True
        '
        'PictureBoxNEC_VDTempCorrection
        '
        Me.PictureBoxNEC_VDTempCorrection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxNEC_VDTempCorrection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxNEC_VDTempCorrection.Image = CType(resources.GetObject("PictureBoxNEC_VDTempCorrection.Image"), System.Drawing.Image)
        Me.PictureBoxNEC_VDTempCorrection.Location = New System.Drawing.Point(9, 86)
        Me.PictureBoxNEC_VDTempCorrection.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxNEC_VDTempCorrection.Name = "PictureBoxNEC_VDTempCorrection"
        Me.PictureBoxNEC_VDTempCorrection.Size = New System.Drawing.Size(20, 20)
        Me.PictureBoxNEC_VDTempCorrection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxNEC_VDTempCorrection.TabIndex = 1030
        Me.PictureBoxNEC_VDTempCorrection.TabStop = False
        '
        'CheckBoxDisableNextSizeUp
        '
        Me.CheckBoxDisableNextSizeUp.AutoSize = True
        Me.CheckBoxDisableNextSizeUp.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxDisableNextSizeUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDisableNextSizeUp.Location = New System.Drawing.Point(42, 50)
        Me.CheckBoxDisableNextSizeUp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxDisableNextSizeUp.Name = "CheckBoxDisableNextSizeUp"
        Me.CheckBoxDisableNextSizeUp.Size = New System.Drawing.Size(414, 19)
        Me.CheckBoxDisableNextSizeUp.TabIndex = 1029
        Me.CheckBoxDisableNextSizeUp.Text = "Enforce Strict Overcurrent Protection (Disable Next Size Up - NEC 240.4(B))"
        Me.CheckBoxDisableNextSizeUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxDisableNextSizeUp.UseVisualStyleBackColor = True
        '
        'PictureBox13
        '
        Me.PictureBox13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(9, 49)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 1028
        Me.PictureBox13.TabStop = False
        '
        'CheckBoxNEC_IEC_Shock_Checks
        '
        Me.CheckBoxNEC_IEC_Shock_Checks.AutoSize = True
        Me.CheckBoxNEC_IEC_Shock_Checks.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxNEC_IEC_Shock_Checks.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxNEC_IEC_Shock_Checks.Location = New System.Drawing.Point(42, 13)
        Me.CheckBoxNEC_IEC_Shock_Checks.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxNEC_IEC_Shock_Checks.Name = "CheckBoxNEC_IEC_Shock_Checks"
        Me.CheckBoxNEC_IEC_Shock_Checks.Size = New System.Drawing.Size(287, 19)
        Me.CheckBoxNEC_IEC_Shock_Checks.TabIndex = 1027
        Me.CheckBoxNEC_IEC_Shock_Checks.Text = "Additional IEC 60364 Shock Protection Verification"
        Me.CheckBoxNEC_IEC_Shock_Checks.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxNEC_IEC_Shock_Checks.UseVisualStyleBackColor = True
        '
        'PictureBoxNEC_IEC_Checks
        '
        Me.PictureBoxNEC_IEC_Checks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxNEC_IEC_Checks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxNEC_IEC_Checks.Image = CType(resources.GetObject("PictureBoxNEC_IEC_Checks.Image"), System.Drawing.Image)
        Me.PictureBoxNEC_IEC_Checks.Location = New System.Drawing.Point(9, 12)
        Me.PictureBoxNEC_IEC_Checks.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxNEC_IEC_Checks.Name = "PictureBoxNEC_IEC_Checks"
        Me.PictureBoxNEC_IEC_Checks.Size = New System.Drawing.Size(20, 20)
        Me.PictureBoxNEC_IEC_Checks.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxNEC_IEC_Checks.TabIndex = 1026
        Me.PictureBoxNEC_IEC_Checks.TabStop = False
        '
        'GroupBoxRing
        '
        Me.GroupBoxRing.Controls.Add(Me.CheckBoxRingIn)
        Me.GroupBoxRing.Controls.Add(Me.CheckBoxRingCSA)
        Me.GroupBoxRing.Location = New System.Drawing.Point(14, 5)
        Me.GroupBoxRing.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxRing.Name = "GroupBoxRing"
        Me.GroupBoxRing.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxRing.Size = New System.Drawing.Size(776, 97)
        Me.GroupBoxRing.TabIndex = 2
        Me.GroupBoxRing.TabStop = False
        Me.GroupBoxRing.Text = "Κύκλωμα με ρευματοδότη ring"
        '
        'GroupBoxASNZSCurves
        '
        Me.GroupBoxASNZSCurves.Controls.Add(Me.LabelASNZSCurveDisconnection)
        Me.GroupBoxASNZSCurves.Controls.Add(Me.ComboBoxASNZSCurveDisconnection)
        Me.GroupBoxASNZSCurves.Controls.Add(Me.CheckBoxASNZSZsTable8_1)
        Me.GroupBoxASNZSCurves.Controls.Add(Me.LabelASNZSCurveWithstand)
        Me.GroupBoxASNZSCurves.Controls.Add(Me.ComboBoxASNZSCurveWithstand)
        Me.GroupBoxASNZSCurves.Controls.Add(Me.CheckBoxASNZSHalfInVD)
        Me.GroupBoxASNZSCurves.Controls.Add(Me.CheckBoxASNZSVDOperatingTemp)
        Me.GroupBoxASNZSCurves.Location = New System.Drawing.Point(14, 5)
        Me.GroupBoxASNZSCurves.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxASNZSCurves.Name = "GroupBoxASNZSCurves"
        Me.GroupBoxASNZSCurves.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxASNZSCurves.Size = New System.Drawing.Size(776, 97)
        Me.GroupBoxASNZSCurves.TabIndex = 3
        Me.GroupBoxASNZSCurves.TabStop = False
        Me.GroupBoxASNZSCurves.Text = "AS/NZS 3000"
        Me.GroupBoxASNZSCurves.Visible = False
        '
        'LabelASNZSCurveDisconnection
        '
        Me.LabelASNZSCurveDisconnection.AutoSize = True
        Me.LabelASNZSCurveDisconnection.Location = New System.Drawing.Point(7, 22)
        Me.LabelASNZSCurveDisconnection.Name = "LabelASNZSCurveDisconnection"
        Me.LabelASNZSCurveDisconnection.Size = New System.Drawing.Size(253, 15)
        Me.LabelASNZSCurveDisconnection.TabIndex = 0
        Me.LabelASNZSCurveDisconnection.Text = "Max Zs and earth fault disconnection time"
        '
        'ComboBoxASNZSCurveDisconnection
        '
        Me.ComboBoxASNZSCurveDisconnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxASNZSCurveDisconnection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxASNZSCurveDisconnection.FormattingEnabled = True
        Me.ComboBoxASNZSCurveDisconnection.Items.AddRange(New Object() {"Mean (between min and max tolerance)", "Max (worst case)"})
        Me.ComboBoxASNZSCurveDisconnection.Location = New System.Drawing.Point(290, 18)
        Me.ComboBoxASNZSCurveDisconnection.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxASNZSCurveDisconnection.Name = "ComboBoxASNZSCurveDisconnection"
        Me.ComboBoxASNZSCurveDisconnection.Size = New System.Drawing.Size(230, 23)
        Me.ComboBoxASNZSCurveDisconnection.TabIndex = 1
        '
        'CheckBoxASNZSZsTable8_1
        '
        Me.CheckBoxASNZSZsTable8_1.AutoSize = True
        Me.CheckBoxASNZSZsTable8_1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxASNZSZsTable8_1.Location = New System.Drawing.Point(556, 21)
        Me.CheckBoxASNZSZsTable8_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxASNZSZsTable8_1.Name = "CheckBoxASNZSZsTable8_1"
        Me.CheckBoxASNZSZsTable8_1.Size = New System.Drawing.Size(180, 19)
        Me.CheckBoxASNZSZsTable8_1.TabIndex = 2
        Me.CheckBoxASNZSZsTable8_1.Text = "Max Zs to Table 8.1 (B4.5)"
        Me.CheckBoxASNZSZsTable8_1.UseVisualStyleBackColor = True
        '
        'LabelASNZSCurveWithstand
        '
        Me.LabelASNZSCurveWithstand.AutoSize = True
        Me.LabelASNZSCurveWithstand.Location = New System.Drawing.Point(7, 48)
        Me.LabelASNZSCurveWithstand.Name = "LabelASNZSCurveWithstand"
        Me.LabelASNZSCurveWithstand.Size = New System.Drawing.Size(219, 15)
        Me.LabelASNZSCurveWithstand.TabIndex = 3
        Me.LabelASNZSCurveWithstand.Text = "Cable withstand (adiabatic) checks"
        '
        'ComboBoxASNZSCurveWithstand
        '
        Me.ComboBoxASNZSCurveWithstand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxASNZSCurveWithstand.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxASNZSCurveWithstand.FormattingEnabled = True
        Me.ComboBoxASNZSCurveWithstand.Items.AddRange(New Object() {"Mean (between min and max tolerance)", "Max (worst case)"})
        Me.ComboBoxASNZSCurveWithstand.Location = New System.Drawing.Point(290, 44)
        Me.ComboBoxASNZSCurveWithstand.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxASNZSCurveWithstand.Name = "ComboBoxASNZSCurveWithstand"
        Me.ComboBoxASNZSCurveWithstand.Size = New System.Drawing.Size(230, 23)
        Me.ComboBoxASNZSCurveWithstand.TabIndex = 4
        '
        'CheckBoxRingIn
        '
        Me.CheckBoxRingIn.AutoSize = True
        Me.CheckBoxRingIn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxRingIn.Location = New System.Drawing.Point(7, 61)
        Me.CheckBoxRingIn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxRingIn.Name = "CheckBoxRingIn"
        Me.CheckBoxRingIn.Size = New System.Drawing.Size(494, 19)
        Me.CheckBoxRingIn.TabIndex = 2
        Me.CheckBoxRingIn.Text = "Χρήση μέσου προστασίας με ονομαστική ένταση 30Α ή 32Α, για δακτυλιοειδές κύκλωμα"
        Me.CheckBoxRingIn.UseVisualStyleBackColor = True
        '
        'CheckBoxRingCSA
        '
        Me.CheckBoxRingCSA.AutoSize = True
        Me.CheckBoxRingCSA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxRingCSA.Location = New System.Drawing.Point(7, 29)
        Me.CheckBoxRingCSA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxRingCSA.Name = "CheckBoxRingCSA"
        Me.CheckBoxRingCSA.Size = New System.Drawing.Size(586, 19)
        Me.CheckBoxRingCSA.TabIndex = 1
        Me.CheckBoxRingCSA.Text = "Ελάχιστη διατομή αγωγού φάσης και ουδετέρου 2,5mm² (1,5mm² για MICC), για δακτυλιο" &
    "ειδές κύκλωμα" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CheckBoxRingCSA.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.LinkLabelCPCArmour)
        Me.GroupBox6.Controls.Add(Me.LinkLabelCPCNonArmour)
        Me.GroupBox6.Controls.Add(Me.CheckBoxCPCSeparateSizeDefaultArmour)
        Me.GroupBox6.Controls.Add(Me.CheckBoxCPCSeparateSizeDefaultNonArmour)
        Me.GroupBox6.Controls.Add(Me.ButtonApplyTempLimit)
        Me.GroupBox6.Controls.Add(Me.CheckBoxLSZHCable)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.CheckBoxRCDBackUp)
        Me.GroupBox6.Controls.Add(Me.CheckBoxLSFCable)
        Me.GroupBox6.Controls.Add(Me.CheckBoxRunTo70)
        Me.GroupBox6.Controls.Add(Me.CheckBoxUseMaxTemp)
        Me.GroupBox6.Controls.Add(Me.NumericUpDownMaxTemp)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 445)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox6.Size = New System.Drawing.Size(783, 201)
        Me.GroupBox6.TabIndex = 1025
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Προκαθορισμένα"
        '
        'LinkLabelCPCArmour
        '
        Me.LinkLabelCPCArmour.AutoSize = True
        Me.LinkLabelCPCArmour.Enabled = False
        Me.LinkLabelCPCArmour.Location = New System.Drawing.Point(517, 177)
        Me.LinkLabelCPCArmour.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelCPCArmour.Name = "LinkLabelCPCArmour"
        Me.LinkLabelCPCArmour.Size = New System.Drawing.Size(105, 15)
        Me.LinkLabelCPCArmour.TabIndex = 1015
        Me.LinkLabelCPCArmour.TabStop = True
        Me.LinkLabelCPCArmour.Tag = "0"
        Me.LinkLabelCPCArmour.Text = "Select the option..."
        '
        'LinkLabelCPCNonArmour
        '
        Me.LinkLabelCPCNonArmour.AutoSize = True
        Me.LinkLabelCPCNonArmour.Enabled = False
        Me.LinkLabelCPCNonArmour.Location = New System.Drawing.Point(517, 148)
        Me.LinkLabelCPCNonArmour.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelCPCNonArmour.Name = "LinkLabelCPCNonArmour"
        Me.LinkLabelCPCNonArmour.Size = New System.Drawing.Size(105, 15)
        Me.LinkLabelCPCNonArmour.TabIndex = 1014
        Me.LinkLabelCPCNonArmour.TabStop = True
        Me.LinkLabelCPCNonArmour.Tag = "0"
        Me.LinkLabelCPCNonArmour.Text = "Select the option..."
        '
        'CheckBoxCPCSeparateSizeDefaultArmour
        '
        Me.CheckBoxCPCSeparateSizeDefaultArmour.AutoSize = True
        Me.CheckBoxCPCSeparateSizeDefaultArmour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCPCSeparateSizeDefaultArmour.Location = New System.Drawing.Point(40, 176)
        Me.CheckBoxCPCSeparateSizeDefaultArmour.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxCPCSeparateSizeDefaultArmour.Name = "CheckBoxCPCSeparateSizeDefaultArmour"
        Me.CheckBoxCPCSeparateSizeDefaultArmour.Size = New System.Drawing.Size(222, 19)
        Me.CheckBoxCPCSeparateSizeDefaultArmour.TabIndex = 1013
        Me.CheckBoxCPCSeparateSizeDefaultArmour.Text = "Separate cpc size for armoured cables"
        Me.CheckBoxCPCSeparateSizeDefaultArmour.UseVisualStyleBackColor = True
        '
        'CheckBoxCPCSeparateSizeDefaultNonArmour
        '
        Me.CheckBoxCPCSeparateSizeDefaultNonArmour.AutoSize = True
        Me.CheckBoxCPCSeparateSizeDefaultNonArmour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.InitializeComponentPart2
        Me.InitializeComponentPart3
        Me.InitializeComponentPart4
        Me.InitializeComponentPart5
    End Sub



End Class
