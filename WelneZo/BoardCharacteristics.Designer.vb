<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BoardCharacteristics
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxSPDDetails = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSPDStatus = New System.Windows.Forms.ComboBox()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBoxOtherCable = New ElectricalOMCommon.TextBoxEx()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.SimpleButton7 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonApplyToAllEngineerDetails = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditTesterPosition = New DevExpress.XtraEditors.TextEdit()
        Me.TestedDate = New DevExpress.XtraEditors.DateEdit()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.ChecboxTested_UseSignature = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboboxTested_Name = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBoxExDetailsCircuitsVulnerable = New ElectricalOMCommon.TextBoxEx()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SimpleButtonApplyAllTestInstruments = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonLoadDefaultTestInstruments = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonTester_1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditRCD = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditZs = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditEarthElectrode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditContinuity = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditInstulation = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditMultiFunctional = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExRCD_5IDn = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExRCD_IDn = New ElectricalOMCommon.TextBoxEx()
        Me.ComboBoxPhaseSeruence = New System.Windows.Forms.ComboBox()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxSupplyPolarity = New System.Windows.Forms.ComboBox()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExIpf = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExZs = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExRCD_mA = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExRCD_Poles = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExRCD_BSEN = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExVolatage = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExNoPhases = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExOCPD_Rating = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExOCPD_BSEN = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExSupplyFrom = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExLocation = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBoxExDescription = New ElectricalOMCommon.TextBoxEx()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.TextEditTesterPosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestedDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChecboxTested_UseSignature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboboxTested_Name.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TextEditRCD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditZs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditEarthElectrode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditContinuity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditInstulation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditMultiFunctional.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.GroupBox6)
        Me.GroupControl1.Controls.Add(Me.GroupBox5)
        Me.GroupControl1.Controls.Add(Me.GroupBox4)
        Me.GroupControl1.Controls.Add(Me.GroupBox3)
        Me.GroupControl1.Controls.Add(Me.GroupBox2)
        Me.GroupControl1.Controls.Add(Me.GroupBox1)
        Me.GroupControl1.Controls.Add(Me.TextBoxExLocation)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.TextBoxExDescription)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1181, 627)
        Me.GroupControl1.TabIndex = 6
        Me.GroupControl1.Text = "DB DETAILS"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ComboBoxSPDDetails)
        Me.GroupBox6.Controls.Add(Me.ComboBoxSPDStatus)
        Me.GroupBox6.Controls.Add(Me.LabelControl41)
        Me.GroupBox6.Controls.Add(Me.LabelControl40)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 415)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Size = New System.Drawing.Size(358, 76)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Surge Protective Device (SPD)"
        '
        'ComboBoxSPDDetails
        '
        Me.ComboBoxSPDDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxSPDDetails.Items.AddRange(New Object() {"T1", "T1+T2", "T2", "T2+T3", "T3", "T1+T2+T3", "N/A"})
        Me.ComboBoxSPDDetails.Location = New System.Drawing.Point(155, 23)
        Me.ComboBoxSPDDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxSPDDetails.Name = "ComboBoxSPDDetails"
        Me.ComboBoxSPDDetails.Size = New System.Drawing.Size(188, 21)
        Me.ComboBoxSPDDetails.TabIndex = 1
        '
        'ComboBoxSPDStatus
        '
        Me.ComboBoxSPDStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxSPDStatus.Items.AddRange(New Object() {"" & Global.Microsoft.VisualBasic.ChrW(10004), "" & Global.Microsoft.VisualBasic.ChrW(10006), "N/A", "LIM"})
        Me.ComboBoxSPDStatus.Location = New System.Drawing.Point(285, 50)
        Me.ComboBoxSPDStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxSPDStatus.Name = "ComboBoxSPDStatus"
        Me.ComboBoxSPDStatus.Size = New System.Drawing.Size(58, 21)
        Me.ComboBoxSPDStatus.TabIndex = 2
        '
        'LabelControl41
        '
        Me.LabelControl41.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl41.Appearance.Options.UseFont = True
        Me.LabelControl41.Location = New System.Drawing.Point(13, 54)
        Me.LabelControl41.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(134, 13)
        Me.LabelControl41.TabIndex = 75
        Me.LabelControl41.Text = "Operational status confirmed"
        '
        'LabelControl40
        '
        Me.LabelControl40.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl40.Appearance.Options.UseFont = True
        Me.LabelControl40.Location = New System.Drawing.Point(13, 26)
        Me.LabelControl40.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl40.TabIndex = 74
        Me.LabelControl40.Text = "SPD Details"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBoxOtherCable)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox5.Location = New System.Drawing.Point(955, 415)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(220, 76)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Other cable type"
        '
        'TextBoxOtherCable
        '
        Me.TextBoxOtherCable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxOtherCable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxOtherCable.Location = New System.Drawing.Point(4, 17)
        Me.TextBoxOtherCable.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxOtherCable.Multiline = True
        Me.TextBoxOtherCable.Name = "TextBoxOtherCable"
        Me.TextBoxOtherCable.Size = New System.Drawing.Size(212, 55)
        Me.TextBoxOtherCable.TabIndex = 8
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.SimpleButton7)
        Me.GroupBox4.Controls.Add(Me.SimpleButtonApplyToAllEngineerDetails)
        Me.GroupBox4.Controls.Add(Me.TextEditTesterPosition)
        Me.GroupBox4.Controls.Add(Me.TestedDate)
        Me.GroupBox4.Controls.Add(Me.SimpleButton6)
        Me.GroupBox4.Controls.Add(Me.LabelControl39)
        Me.GroupBox4.Controls.Add(Me.LabelControl37)
        Me.GroupBox4.Controls.Add(Me.ChecboxTested_UseSignature)
        Me.GroupBox4.Controls.Add(Me.LabelControl36)
        Me.GroupBox4.Controls.Add(Me.LabelControl38)
        Me.GroupBox4.Controls.Add(Me.ComboboxTested_Name)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 505)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(1164, 98)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Tested by"
        '
        'SimpleButton7
        '
        Me.SimpleButton7.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton7.Appearance.Options.UseFont = True
        Me.SimpleButton7.Location = New System.Drawing.Point(948, 55)
        Me.SimpleButton7.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.Size = New System.Drawing.Size(208, 36)
        Me.SimpleButton7.TabIndex = 6
        Me.SimpleButton7.TabStop = False
        Me.SimpleButton7.Text = "Apply test date to all DBs"
        '
        'SimpleButtonApplyToAllEngineerDetails
        '
        Me.SimpleButtonApplyToAllEngineerDetails.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButtonApplyToAllEngineerDetails.Appearance.Options.UseFont = True
        Me.SimpleButtonApplyToAllEngineerDetails.Location = New System.Drawing.Point(182, 63)
        Me.SimpleButtonApplyToAllEngineerDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonApplyToAllEngineerDetails.Name = "SimpleButtonApplyToAllEngineerDetails"
        Me.SimpleButtonApplyToAllEngineerDetails.Size = New System.Drawing.Size(405, 28)
        Me.SimpleButtonApplyToAllEngineerDetails.TabIndex = 5
        Me.SimpleButtonApplyToAllEngineerDetails.TabStop = False
        Me.SimpleButtonApplyToAllEngineerDetails.Text = "Apply test engineer to all DBs"
        '
        'TextEditTesterPosition
        '
        Me.TextEditTesterPosition.Location = New System.Drawing.Point(710, 32)
        Me.TextEditTesterPosition.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditTesterPosition.Name = "TextEditTesterPosition"
        Me.TextEditTesterPosition.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditTesterPosition.Properties.Appearance.Options.UseFont = True
        Me.TextEditTesterPosition.Size = New System.Drawing.Size(207, 20)
        Me.TextEditTesterPosition.TabIndex = 3
        '
        'TestedDate
        '
        Me.TestedDate.EditValue = Nothing
        Me.TestedDate.Location = New System.Drawing.Point(998, 28)
        Me.TestedDate.Margin = New System.Windows.Forms.Padding(4)
        Me.TestedDate.Name = "TestedDate"
        Me.TestedDate.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TestedDate.Properties.Appearance.Options.UseFont = True
        Me.TestedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TestedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TestedDate.Properties.DisplayFormat.FormatString = ""
        Me.TestedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.TestedDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.TestedDate.Size = New System.Drawing.Size(137, 20)
        Me.TestedDate.TabIndex = 4
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton6.Appearance.Options.UseFont = True
        Me.SimpleButton6.Location = New System.Drawing.Point(595, 31)
        Me.SimpleButton6.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton6.TabIndex = 2
        Me.SimpleButton6.TabStop = False
        Me.SimpleButton6.Text = "..."
        '
        'LabelControl39
        '
        Me.LabelControl39.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.Location = New System.Drawing.Point(654, 35)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl39.TabIndex = 54
        Me.LabelControl39.Text = "Position"
        '
        'LabelControl37
        '
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New System.Drawing.Point(8, 37)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl37.TabIndex = 50
        Me.LabelControl37.Text = "Signature"
        '
        'ChecboxTested_UseSignature
        '
        Me.ChecboxTested_UseSignature.Location = New System.Drawing.Point(69, 36)
        Me.ChecboxTested_UseSignature.Margin = New System.Windows.Forms.Padding(4)
        Me.ChecboxTested_UseSignature.Name = "ChecboxTested_UseSignature"
        Me.ChecboxTested_UseSignature.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ChecboxTested_UseSignature.Properties.Appearance.Options.UseFont = True
        Me.ChecboxTested_UseSignature.Properties.Caption = "Use"
        Me.ChecboxTested_UseSignature.Size = New System.Drawing.Size(63, 20)
        Me.ChecboxTested_UseSignature.TabIndex = 0
        '
        'LabelControl36
        '
        Me.LabelControl36.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl36.Appearance.Options.UseFont = True
        Me.LabelControl36.Location = New System.Drawing.Point(961, 30)
        Me.LabelControl36.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl36.TabIndex = 51
        Me.LabelControl36.Text = "Date"
        '
        'LabelControl38
        '
        Me.LabelControl38.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl38.Appearance.Options.UseFont = True
        Me.LabelControl38.Location = New System.Drawing.Point(138, 39)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl38.TabIndex = 49
        Me.LabelControl38.Text = "Name"
        '
        'ComboboxTested_Name
        '
        Me.ComboboxTested_Name.Location = New System.Drawing.Point(182, 35)
        Me.ComboboxTested_Name.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboboxTested_Name.Name = "ComboboxTested_Name"
        Me.ComboboxTested_Name.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboboxTested_Name.Properties.Appearance.Options.UseFont = True
        Me.ComboboxTested_Name.Size = New System.Drawing.Size(405, 20)
        Me.ComboboxTested_Name.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBoxExDetailsCircuitsVulnerable)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox3.Location = New System.Drawing.Point(380, 415)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(560, 76)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Details of circuits and/or installed equipment vulnerable to damage"
        '
        'TextBoxExDetailsCircuitsVulnerable
        '
        Me.TextBoxExDetailsCircuitsVulnerable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxExDetailsCircuitsVulnerable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExDetailsCircuitsVulnerable.Location = New System.Drawing.Point(4, 17)
        Me.TextBoxExDetailsCircuitsVulnerable.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExDetailsCircuitsVulnerable.Multiline = True
        Me.TextBoxExDetailsCircuitsVulnerable.Name = "TextBoxExDetailsCircuitsVulnerable"
        Me.TextBoxExDetailsCircuitsVulnerable.Size = New System.Drawing.Size(552, 55)
        Me.TextBoxExDetailsCircuitsVulnerable.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SimpleButtonApplyAllTestInstruments)
        Me.GroupBox2.Controls.Add(Me.SimpleButtonLoadDefaultTestInstruments)
        Me.GroupBox2.Controls.Add(Me.LabelControl35)
        Me.GroupBox2.Controls.Add(Me.SimpleButton5)
        Me.GroupBox2.Controls.Add(Me.SimpleButton4)
        Me.GroupBox2.Controls.Add(Me.SimpleButton3)
        Me.GroupBox2.Controls.Add(Me.SimpleButton2)
        Me.GroupBox2.Controls.Add(Me.SimpleButton1)
        Me.GroupBox2.Controls.Add(Me.SimpleButtonTester_1)
        Me.GroupBox2.Controls.Add(Me.LabelControl29)
        Me.GroupBox2.Controls.Add(Me.TextEditRCD)
        Me.GroupBox2.Controls.Add(Me.TextEditZs)
        Me.GroupBox2.Controls.Add(Me.TextEditEarthElectrode)
        Me.GroupBox2.Controls.Add(Me.LabelControl32)
        Me.GroupBox2.Controls.Add(Me.TextEditContinuity)
        Me.GroupBox2.Controls.Add(Me.LabelControl33)
        Me.GroupBox2.Controls.Add(Me.TextEditInstulation)
        Me.GroupBox2.Controls.Add(Me.LabelControl34)
        Me.GroupBox2.Controls.Add(Me.TextEditMultiFunctional)
        Me.GroupBox2.Controls.Add(Me.LabelControl30)
        Me.GroupBox2.Controls.Add(Me.LabelControl31)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 254)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(1168, 147)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Details of test instruments used (state serial and/or asset numbers) "
        '
        'SimpleButtonApplyAllTestInstruments
        '
        Me.SimpleButtonApplyAllTestInstruments.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButtonApplyAllTestInstruments.Appearance.Options.UseFont = True
        Me.SimpleButtonApplyAllTestInstruments.Location = New System.Drawing.Point(570, 111)
        Me.SimpleButtonApplyAllTestInstruments.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonApplyAllTestInstruments.Name = "SimpleButtonApplyAllTestInstruments"
        Me.SimpleButtonApplyAllTestInstruments.Size = New System.Drawing.Size(151, 28)
        Me.SimpleButtonApplyAllTestInstruments.TabIndex = 76
        Me.SimpleButtonApplyAllTestInstruments.TabStop = False
        Me.SimpleButtonApplyAllTestInstruments.Text = "Apply to all DBs"
        '
        'SimpleButtonLoadDefaultTestInstruments
        '
        Me.SimpleButtonLoadDefaultTestInstruments.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButtonLoadDefaultTestInstruments.Appearance.Options.UseFont = True
        Me.SimpleButtonLoadDefaultTestInstruments.Location = New System.Drawing.Point(404, 111)
        Me.SimpleButtonLoadDefaultTestInstruments.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonLoadDefaultTestInstruments.Name = "SimpleButtonLoadDefaultTestInstruments"
        Me.SimpleButtonLoadDefaultTestInstruments.Size = New System.Drawing.Size(151, 28)
        Me.SimpleButtonLoadDefaultTestInstruments.TabIndex = 74
        Me.SimpleButtonLoadDefaultTestInstruments.TabStop = False
        Me.SimpleButtonLoadDefaultTestInstruments.Text = "Load settings defaults"
        '
        'LabelControl35
        '
        Me.LabelControl35.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl35.Appearance.Options.UseFont = True
        Me.LabelControl35.Location = New System.Drawing.Point(12, 43)
        Me.LabelControl35.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl35.TabIndex = 73
        Me.LabelControl35.Text = "Multifunctional"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton5.Appearance.Options.UseFont = True
        Me.SimpleButton5.Location = New System.Drawing.Point(1124, 69)
        Me.SimpleButton5.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton5.TabIndex = 72
        Me.SimpleButton5.TabStop = False
        Me.SimpleButton5.Text = "..."
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton4.Appearance.Options.UseFont = True
        Me.SimpleButton4.Location = New System.Drawing.Point(1124, 37)
        Me.SimpleButton4.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton4.TabIndex = 71
        Me.SimpleButton4.TabStop = False
        Me.SimpleButton4.Text = "..."
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton3.Appearance.Options.UseFont = True
        Me.SimpleButton3.Location = New System.Drawing.Point(686, 69)
        Me.SimpleButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton3.TabIndex = 70
        Me.SimpleButton3.TabStop = False
        Me.SimpleButton3.Text = "..."
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton2.Appearance.Options.UseFont = True
        Me.SimpleButton2.Location = New System.Drawing.Point(686, 37)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton2.TabIndex = 69
        Me.SimpleButton2.TabStop = False
        Me.SimpleButton2.Text = "..."
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.Location = New System.Drawing.Point(350, 70)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton1.TabIndex = 68
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "..."
        '
        'SimpleButtonTester_1
        '
        Me.SimpleButtonTester_1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SimpleButtonTester_1.Appearance.Options.UseFont = True
        Me.SimpleButtonTester_1.Location = New System.Drawing.Point(350, 38)
        Me.SimpleButtonTester_1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonTester_1.Name = "SimpleButtonTester_1"
        Me.SimpleButtonTester_1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonTester_1.TabIndex = 67
        Me.SimpleButtonTester_1.TabStop = False
        Me.SimpleButtonTester_1.Text = "..."
        '
        'LabelControl29
        '
        Me.LabelControl29.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl29.Appearance.Options.UseFont = True
        Me.LabelControl29.Location = New System.Drawing.Point(413, 44)
        Me.LabelControl29.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl29.TabIndex = 66
        Me.LabelControl29.Text = "RCD"
        '
        'TextEditRCD
        '
        Me.TextEditRCD.Location = New System.Drawing.Point(482, 41)
        Me.TextEditRCD.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditRCD.Name = "TextEditRCD"
        Me.TextEditRCD.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditRCD.Properties.Appearance.Options.UseFont = True
        Me.TextEditRCD.Size = New System.Drawing.Size(200, 20)
        Me.TextEditRCD.TabIndex = 57
        '
        'TextEditZs
        '
        Me.TextEditZs.Location = New System.Drawing.Point(920, 40)
        Me.TextEditZs.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditZs.Name = "TextEditZs"
        Me.TextEditZs.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditZs.Properties.Appearance.Options.UseFont = True
        Me.TextEditZs.Size = New System.Drawing.Size(200, 20)
        Me.TextEditZs.TabIndex = 59
        '
        'TextEditEarthElectrode
        '
        Me.TextEditEarthElectrode.Location = New System.Drawing.Point(920, 72)
        Me.TextEditEarthElectrode.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditEarthElectrode.Name = "TextEditEarthElectrode"
        Me.TextEditEarthElectrode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditEarthElectrode.Properties.Appearance.Options.UseFont = True
        Me.TextEditEarthElectrode.Size = New System.Drawing.Size(200, 20)
        Me.TextEditEarthElectrode.TabIndex = 60
        '
        'LabelControl32
        '
        Me.LabelControl32.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl32.Appearance.Options.UseFont = True
        Me.LabelControl32.Location = New System.Drawing.Point(413, 76)
        Me.LabelControl32.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl32.TabIndex = 63
        Me.LabelControl32.Text = "Continuity"
        '
        'TextEditContinuity
        '
        Me.TextEditContinuity.Location = New System.Drawing.Point(482, 73)
        Me.TextEditContinuity.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditContinuity.Name = "TextEditContinuity"
        Me.TextEditContinuity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditContinuity.Properties.Appearance.Options.UseFont = True
        Me.TextEditContinuity.Size = New System.Drawing.Size(200, 20)
        Me.TextEditContinuity.TabIndex = 58
        '
        'LabelControl33
        '
        Me.LabelControl33.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl33.Appearance.Options.UseFont = True
        Me.LabelControl33.Location = New System.Drawing.Point(10, 78)
        Me.LabelControl33.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(96, 13)
        Me.LabelControl33.TabIndex = 62
        Me.LabelControl33.Text = "Insulation resistance"
        '
        'TextEditInstulation
        '
        Me.TextEditInstulation.Location = New System.Drawing.Point(146, 74)
        Me.TextEditInstulation.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstulation.Name = "TextEditInstulation"
        Me.TextEditInstulation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditInstulation.Properties.Appearance.Options.UseFont = True
        Me.TextEditInstulation.Size = New System.Drawing.Size(200, 20)
        Me.TextEditInstulation.TabIndex = 56
        '
        'LabelControl34
        '
        Me.LabelControl34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl34.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl34.Appearance.Options.UseFont = True
        Me.LabelControl34.Location = New System.Drawing.Point(-137, 46)
        Me.LabelControl34.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl34.TabIndex = 61
        Me.LabelControl34.Text = "Multi-functional"
        '
        'TextEditMultiFunctional
        '
        Me.TextEditMultiFunctional.Location = New System.Drawing.Point(146, 42)
        Me.TextEditMultiFunctional.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditMultiFunctional.Name = "TextEditMultiFunctional"
        Me.TextEditMultiFunctional.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditMultiFunctional.Properties.Appearance.Options.UseFont = True
        Me.TextEditMultiFunctional.Size = New System.Drawing.Size(200, 20)
        Me.TextEditMultiFunctional.TabIndex = 55
        '
        'LabelControl30
        '
        Me.LabelControl30.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl30.Appearance.Options.UseFont = True
        Me.LabelControl30.Location = New System.Drawing.Point(749, 44)
        Me.LabelControl30.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(126, 13)
        Me.LabelControl30.TabIndex = 65
        Me.LabelControl30.Text = "Earth fault loop impedance"
        '
        'LabelControl31
        '
        Me.LabelControl31.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl31.Appearance.Options.UseFont = True
        Me.LabelControl31.Location = New System.Drawing.Point(749, 76)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(123, 13)
        Me.LabelControl31.TabIndex = 64
        Me.LabelControl31.Text = "Earth electrode resistance"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelControl28)
        Me.GroupBox1.Controls.Add(Me.LabelControl24)
        Me.GroupBox1.Controls.Add(Me.LabelControl25)
        Me.GroupBox1.Controls.Add(Me.LabelControl26)
        Me.GroupBox1.Controls.Add(Me.TextBoxExRCD_5IDn)
        Me.GroupBox1.Controls.Add(Me.LabelControl27)
        Me.GroupBox1.Controls.Add(Me.TextBoxExRCD_IDn)
        Me.GroupBox1.Controls.Add(Me.ComboBoxPhaseSeruence)
        Me.GroupBox1.Controls.Add(Me.LabelControl17)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSupplyPolarity)
        Me.GroupBox1.Controls.Add(Me.LabelControl23)
        Me.GroupBox1.Controls.Add(Me.LabelControl22)
        Me.GroupBox1.Controls.Add(Me.LabelControl18)
        Me.GroupBox1.Controls.Add(Me.LabelControl19)
        Me.GroupBox1.Controls.Add(Me.TextBoxExIpf)
        Me.GroupBox1.Controls.Add(Me.LabelControl20)
        Me.GroupBox1.Controls.Add(Me.TextBoxExZs)
        Me.GroupBox1.Controls.Add(Me.LabelControl21)
        Me.GroupBox1.Controls.Add(Me.LabelControl16)
        Me.GroupBox1.Controls.Add(Me.LabelControl15)
        Me.GroupBox1.Controls.Add(Me.TextBoxExRCD_mA)
        Me.GroupBox1.Controls.Add(Me.LabelControl14)
        Me.GroupBox1.Controls.Add(Me.TextBoxExRCD_Poles)
        Me.GroupBox1.Controls.Add(Me.LabelControl13)
        Me.GroupBox1.Controls.Add(Me.TextBoxExRCD_BSEN)
        Me.GroupBox1.Controls.Add(Me.LabelControl12)
        Me.GroupBox1.Controls.Add(Me.LabelControl11)
        Me.GroupBox1.Controls.Add(Me.LabelControl8)
        Me.GroupBox1.Controls.Add(Me.LabelControl9)
        Me.GroupBox1.Controls.Add(Me.TextBoxExVolatage)
        Me.GroupBox1.Controls.Add(Me.LabelControl10)
        Me.GroupBox1.Controls.Add(Me.TextBoxExNoPhases)
        Me.GroupBox1.Controls.Add(Me.LabelControl6)
        Me.GroupBox1.Controls.Add(Me.LabelControl5)
        Me.GroupBox1.Controls.Add(Me.TextBoxExOCPD_Rating)
        Me.GroupBox1.Controls.Add(Me.LabelControl4)
        Me.GroupBox1.Controls.Add(Me.TextBoxExOCPD_BSEN)
        Me.GroupBox1.Controls.Add(Me.LabelControl3)
        Me.GroupBox1.Controls.Add(Me.TextBoxExSupplyFrom)
        Me.GroupBox1.Controls.Add(Me.LabelControl2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 71)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(1168, 175)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TO BE COMPLETED ONLY IF THE DISTRIBUTION BOARD (DB) IS NOT CONNECTED DIRECTLY TO T" &
    "HE ORIGIN OF THE INSTALLATION"
        '
        'LabelControl28
        '
        Me.LabelControl28.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl28.Appearance.Options.UseFont = True
        Me.LabelControl28.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl28.Location = New System.Drawing.Point(899, 49)
        Me.LabelControl28.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(172, 38)
        Me.LabelControl28.TabIndex = 46
        Me.LabelControl28.Text = "Operating times" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of associated RCD (if any)"
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.Location = New System.Drawing.Point(1143, 69)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(13, 13)
        Me.LabelControl24.TabIndex = 45
        Me.LabelControl24.Text = "ms"
        '
        'LabelControl25
        '
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.Location = New System.Drawing.Point(1144, 37)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(13, 13)
        Me.LabelControl25.TabIndex = 44
        Me.LabelControl25.Text = "ms"
        Me.LabelControl25.Visible = False
        '
        'LabelControl26
        '
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(1018, 70)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl26.TabIndex = 43
        Me.LabelControl26.Text = "At 5 x IΔn"
        Me.LabelControl26.Visible = False
        '
        'TextBoxExRCD_5IDn
        '
        Me.TextBoxExRCD_5IDn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExRCD_5IDn.Location = New System.Drawing.Point(1079, 66)
        Me.TextBoxExRCD_5IDn.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExRCD_5IDn.Name = "TextBoxExRCD_5IDn"
        Me.TextBoxExRCD_5IDn.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxExRCD_5IDn.TabIndex = 14
        '
        'LabelControl27
        '
        Me.LabelControl27.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl27.Appearance.Options.UseFont = True
        Me.LabelControl27.Location = New System.Drawing.Point(1018, 36)
        Me.LabelControl27.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl27.TabIndex = 41
        Me.LabelControl27.Text = "At 1 x IΔn"
        Me.LabelControl27.Visible = False
        '
        'TextBoxExRCD_IDn
        '
        Me.TextBoxExRCD_IDn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExRCD_IDn.Location = New System.Drawing.Point(1079, 34)
        Me.TextBoxExRCD_IDn.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExRCD_IDn.Name = "TextBoxExRCD_IDn"
        Me.TextBoxExRCD_IDn.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxExRCD_IDn.TabIndex = 13
        Me.TextBoxExRCD_IDn.Visible = False
        '
        'ComboBoxPhaseSeruence
        '
        Me.ComboBoxPhaseSeruence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxPhaseSeruence.Items.AddRange(New Object() {"" & Global.Microsoft.VisualBasic.ChrW(10004), "" & Global.Microsoft.VisualBasic.ChrW(10006), "N/A", "LIM"})
        Me.ComboBoxPhaseSeruence.Location = New System.Drawing.Point(1079, 117)
        Me.ComboBoxPhaseSeruence.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxPhaseSeruence.Name = "ComboBoxPhaseSeruence"
        Me.ComboBoxPhaseSeruence.Size = New System.Drawing.Size(58, 21)
        Me.ComboBoxPhaseSeruence.TabIndex = 15
        '
        'LabelControl17
        '
        Me.LabelControl17.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl17.Appearance.Options.UseFont = True
        Me.LabelControl17.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl17.Location = New System.Drawing.Point(899, 103)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(172, 39)
        Me.LabelControl17.TabIndex = 39
        Me.LabelControl17.Text = "Phase sequence confirmed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(where appropriate)"
        '
        'ComboBoxSupplyPolarity
        '
        Me.ComboBoxSupplyPolarity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxSupplyPolarity.Items.AddRange(New Object() {"" & Global.Microsoft.VisualBasic.ChrW(10004), "" & Global.Microsoft.VisualBasic.ChrW(10006), "N/A", "LIM"})
        Me.ComboBoxSupplyPolarity.Location = New System.Drawing.Point(799, 117)
        Me.ComboBoxSupplyPolarity.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxSupplyPolarity.Name = "ComboBoxSupplyPolarity"
        Me.ComboBoxSupplyPolarity.Size = New System.Drawing.Size(57, 21)
        Me.ComboBoxSupplyPolarity.TabIndex = 12
        '
        'LabelControl23
        '
        Me.LabelControl23.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl23.Appearance.Options.UseFont = True
        Me.LabelControl23.Location = New System.Drawing.Point(860, 70)
        Me.LabelControl23.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(13, 13)
        Me.LabelControl23.TabIndex = 37
        Me.LabelControl23.Text = "kA"
        '
        'LabelControl22
        '
        Me.LabelControl22.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl22.Appearance.Options.UseFont = True
        Me.LabelControl22.Location = New System.Drawing.Point(861, 38)
        Me.LabelControl22.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl22.TabIndex = 36
        Me.LabelControl22.Text = "Ω"
        '
        'LabelControl18
        '
        Me.LabelControl18.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl18.Appearance.Options.UseFont = True
        Me.LabelControl18.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl18.Location = New System.Drawing.Point(684, 103)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(114, 39)
        Me.LabelControl18.TabIndex = 34
        Me.LabelControl18.Text = "Correct supply" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "polarity confirmed"
        '
        'LabelControl19
        '
        Me.LabelControl19.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl19.Appearance.Options.UseFont = True
        Me.LabelControl19.Location = New System.Drawing.Point(684, 70)
        Me.LabelControl19.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl19.TabIndex = 32
        Me.LabelControl19.Text = "Ipf at DB"
        '
        'TextBoxExIpf
        '
        Me.TextBoxExIpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExIpf.Location = New System.Drawing.Point(798, 66)
        Me.TextBoxExIpf.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExIpf.Name = "TextBoxExIpf"
        Me.TextBoxExIpf.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxExIpf.TabIndex = 11
        '
        'LabelControl20
        '
        Me.LabelControl20.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl20.Appearance.Options.UseFont = True
        Me.LabelControl20.Location = New System.Drawing.Point(684, 38)
        Me.LabelControl20.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl20.TabIndex = 30
        Me.LabelControl20.Text = "Zs at DB"
        '
        'TextBoxExZs
        '
        Me.TextBoxExZs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExZs.Location = New System.Drawing.Point(798, 34)
        Me.TextBoxExZs.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExZs.Name = "TextBoxExZs"
        Me.TextBoxExZs.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxExZs.TabIndex = 10
        '
        'LabelControl21
        '
        Me.LabelControl21.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl21.Appearance.Options.UseFont = True
        Me.LabelControl21.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl21.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.LabelControl21.Location = New System.Drawing.Point(668, 32)
        Me.LabelControl21.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(3, 117)
        Me.LabelControl21.TabIndex = 28
        Me.LabelControl21.Text = " "
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl16.Appearance.Options.UseFont = True
        Me.LabelControl16.Location = New System.Drawing.Point(629, 127)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(15, 13)
        Me.LabelControl16.TabIndex = 26
        Me.LabelControl16.Text = "mA"
        '
        'LabelControl15
        '
        Me.LabelControl15.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl15.Appearance.Options.UseFont = True
        Me.LabelControl15.Location = New System.Drawing.Point(437, 127)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl15.TabIndex = 25
        Me.LabelControl15.Text = "RCD Rating"
        '
        'TextBoxExRCD_mA
        '
        Me.TextBoxExRCD_mA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExRCD_mA.Location = New System.Drawing.Point(549, 123)
        Me.TextBoxExRCD_mA.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExRCD_mA.Name = "TextBoxExRCD_mA"
        Me.TextBoxExRCD_mA.Size = New System.Drawing.Size(75, 20)
        Me.TextBoxExRCD_mA.TabIndex = 9
        '
        'LabelControl14
        '
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.Location = New System.Drawing.Point(437, 97)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(80, 13)
        Me.LabelControl14.TabIndex = 23
        Me.LabelControl14.Text = "RCD No of poles"
        '
        'TextBoxExRCD_Poles
        '
        Me.TextBoxExRCD_Poles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExRCD_Poles.Location = New System.Drawing.Point(549, 94)
        Me.TextBoxExRCD_Poles.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExRCD_Poles.Name = "TextBoxExRCD_Poles"
        Me.TextBoxExRCD_Poles.Size = New System.Drawing.Size(75, 20)
        Me.TextBoxExRCD_Poles.TabIndex = 8
        '
        'LabelControl13
        '
        Me.LabelControl13.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl13.Appearance.Options.UseFont = True
        Me.LabelControl13.Location = New System.Drawing.Point(437, 65)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(35, 13)
        Me.LabelControl13.TabIndex = 21
        Me.LabelControl13.Text = "BS(EN)"
        '
        'TextBoxExRCD_BSEN
        '
        Me.TextBoxExRCD_BSEN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExRCD_BSEN.Location = New System.Drawing.Point(489, 62)
        Me.TextBoxExRCD_BSEN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExRCD_BSEN.Name = "TextBoxExRCD_BSEN"
        Me.TextBoxExRCD_BSEN.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxExRCD_BSEN.TabIndex = 7
        '
        'LabelControl12
        '
        Me.LabelControl12.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl12.Appearance.Options.UseFont = True
        Me.LabelControl12.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl12.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.LabelControl12.Location = New System.Drawing.Point(419, 32)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(3, 117)
        Me.LabelControl12.TabIndex = 19
        Me.LabelControl12.Text = " "
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl11.Appearance.Options.UseFont = True
        Me.LabelControl11.Location = New System.Drawing.Point(454, 38)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(112, 13)
        Me.LabelControl11.TabIndex = 18
        Me.LabelControl11.Text = "Associated RCD (if any)"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(402, 71)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl8.TabIndex = 17
        Me.LabelControl8.Text = "V"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(232, 71)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl9.TabIndex = 16
        Me.LabelControl9.Text = "Nominal Voltage"
        '
        'TextBoxExVolatage
        '
        Me.TextBoxExVolatage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExVolatage.Location = New System.Drawing.Point(340, 68)
        Me.TextBoxExVolatage.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExVolatage.Name = "TextBoxExVolatage"
        Me.TextBoxExVolatage.Size = New System.Drawing.Size(57, 20)
        Me.TextBoxExVolatage.TabIndex = 4
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(10, 71)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(63, 13)
        Me.LabelControl10.TabIndex = 14
        Me.LabelControl10.Text = "No of phases"
        '
        'TextBoxExNoPhases
        '
        Me.TextBoxExNoPhases.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExNoPhases.Location = New System.Drawing.Point(140, 68)
        Me.TextBoxExNoPhases.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExNoPhases.Name = "TextBoxExNoPhases"
        Me.TextBoxExNoPhases.Size = New System.Drawing.Size(54, 20)
        Me.TextBoxExNoPhases.TabIndex = 3
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(401, 127)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl6.TabIndex = 12
        Me.LabelControl6.Text = "A"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(284, 127)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl5.TabIndex = 11
        Me.LabelControl5.Text = "Rating:"
        '
        'TextBoxExOCPD_Rating
        '
        Me.TextBoxExOCPD_Rating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExOCPD_Rating.Location = New System.Drawing.Point(339, 123)
        Me.TextBoxExOCPD_Rating.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExOCPD_Rating.Name = "TextBoxExOCPD_Rating"
        Me.TextBoxExOCPD_Rating.Size = New System.Drawing.Size(57, 20)
        Me.TextBoxExOCPD_Rating.TabIndex = 6
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(10, 127)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl4.TabIndex = 9
        Me.LabelControl4.Text = "Type BS(EN)"
        '
        'TextBoxExOCPD_BSEN
        '
        Me.TextBoxExOCPD_BSEN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExOCPD_BSEN.Location = New System.Drawing.Point(140, 123)
        Me.TextBoxExOCPD_BSEN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExOCPD_BSEN.Name = "TextBoxExOCPD_BSEN"
        Me.TextBoxExOCPD_BSEN.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxExOCPD_BSEN.TabIndex = 5
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(10, 103)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(261, 13)
        Me.LabelControl3.TabIndex = 7
        Me.LabelControl3.Text = "Overcurrent protective device for the distribution circuit:"
        '
        'TextBoxExSupplyFrom
        '
        Me.TextBoxExSupplyFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExSupplyFrom.Location = New System.Drawing.Point(140, 34)
        Me.TextBoxExSupplyFrom.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExSupplyFrom.Name = "TextBoxExSupplyFrom"
        Me.TextBoxExSupplyFrom.Size = New System.Drawing.Size(257, 20)
        Me.TextBoxExSupplyFrom.TabIndex = 2
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(10, 38)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl2.TabIndex = 5
        Me.LabelControl2.Text = "Supply to DB is from:"
        '
        'TextBoxExLocation
        '
        Me.TextBoxExLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExLocation.Location = New System.Drawing.Point(665, 30)
        Me.TextBoxExLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExLocation.Name = "TextBoxExLocation"
        Me.TextBoxExLocation.Size = New System.Drawing.Size(501, 20)
        Me.TextBoxExLocation.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(597, 33)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = "Location:"
        '
        'TextBoxExDescription
        '
        Me.TextBoxExDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxExDescription.Location = New System.Drawing.Point(120, 30)
        Me.TextBoxExDescription.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxExDescription.Name = "TextBoxExDescription"
        Me.TextBoxExDescription.Size = New System.Drawing.Size(359, 20)
        Me.TextBoxExDescription.TabIndex = 0
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(11, 33)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl7.TabIndex = 3
        Me.LabelControl7.Text = "Designation:"
        '
        'BoardCharacteristics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.Controls.Add(Me.GroupControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "BoardCharacteristics"
        Me.Size = New System.Drawing.Size(1181, 627)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.TextEditTesterPosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TestedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TestedDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChecboxTested_UseSignature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboboxTested_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TextEditRCD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditZs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditEarthElectrode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditInstulation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditMultiFunctional.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExLocation As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExDescription As ElectricalOMCommon.TextBoxEx
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxExSupplyFrom As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExOCPD_BSEN As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExOCPD_Rating As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExVolatage As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExNoPhases As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExIpf As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExZs As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExRCD_mA As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExRCD_Poles As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExRCD_BSEN As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl23 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxSupplyPolarity As ComboBox
    Friend WithEvents ComboBoxPhaseSeruence As ComboBox
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl24 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl25 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExRCD_5IDn As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl27 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextBoxExRCD_IDn As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelControl28 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TextBoxExDetailsCircuitsVulnerable As ElectricalOMCommon.TextBoxEx
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ChecboxTested_UseSignature As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl36 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl38 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl39 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonTester_1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl29 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditRCD As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl30 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditZs As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl31 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditEarthElectrode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl32 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditContinuity As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl33 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditInstulation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl34 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditMultiFunctional As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ComboboxTested_Name As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TestedDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents TextEditTesterPosition As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl35 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonLoadDefaultTestInstruments As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonApplyToAllEngineerDetails As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonApplyAllTestInstruments As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TextBoxOtherCable As ElectricalOMCommon.TextBoxEx
    Friend WithEvents SimpleButton7 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents ComboBoxSPDDetails As ComboBox
    Friend WithEvents ComboBoxSPDStatus As ComboBox
    Friend WithEvents LabelControl41 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
End Class
