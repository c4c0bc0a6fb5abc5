<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarmControl_6_Installation
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_6_Installation))
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBoxOther = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxMR = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxZS = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEC = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxLS = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxLE = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxLL = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditTestTo = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.OTHER = New DevExpress.XtraEditors.LabelControl()
        Me.MCR = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.ELP = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.MemoEditSpecs = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.ElectricalContractorDetailsGeneral1 = New WelneZo.ElectricalContractorDetailsGeneral()
        Me.CerficateAcceptanceGeneral1 = New WelneZo.CerficateAcceptanceGeneral()
        Me.RelatedReferenceDocumentsGeneral1 = New WelneZo.RelatedReferenceDocumentsGeneral()
        Me.InstallationInfoGeneral1 = New WelneZo.InstallationInfoGeneral()
        Me.ClientInfoGeneral1 = New WelneZo.ClientInfoGeneral()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.ComboBoxOther.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxMR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxZS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxLS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxLE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxLL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditTestTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.MemoEditSpecs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.LabelControl9)
        Me.GroupControl2.Controls.Add(Me.Button1)
        Me.GroupControl2.Controls.Add(Me.ComboBoxOther)
        Me.GroupControl2.Controls.Add(Me.ComboBoxMR)
        Me.GroupControl2.Controls.Add(Me.ComboBoxZS)
        Me.GroupControl2.Controls.Add(Me.ComboBoxEC)
        Me.GroupControl2.Controls.Add(Me.ComboBoxLS)
        Me.GroupControl2.Controls.Add(Me.ComboBoxLE)
        Me.GroupControl2.Controls.Add(Me.ComboBoxLL)
        Me.GroupControl2.Controls.Add(Me.LabelControl6)
        Me.GroupControl2.Controls.Add(Me.TextEditTestTo)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.OTHER)
        Me.GroupControl2.Controls.Add(Me.MCR)
        Me.GroupControl2.Controls.Add(Me.LabelControl11)
        Me.GroupControl2.Controls.Add(Me.ELP)
        Me.GroupControl2.Controls.Add(Me.LabelControl7)
        Me.GroupControl2.Controls.Add(Me.LabelControl8)
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.LabelControl2)
        Me.GroupControl2.Controls.Add(Me.LabelControl1)
        Me.GroupControl2.Location = New System.Drawing.Point(4, 311)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(855, 252)
        Me.GroupControl2.TabIndex = 3
        Me.GroupControl2.Text = "INSPECTION AND TESTING OF WIRING SYSTEM(S)"
        '
        'LabelControl9
        '
        Me.LabelControl9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl9.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl9.Location = New System.Drawing.Point(7, 224)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(795, 17)
        Me.LabelControl9.TabIndex = 202
        Me.LabelControl9.Text = "* The results of all tests must be recorded on additional numbered page(s) and ma" &
    "de available to the organasation responsible for the commissioning of the system"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(434, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 23)
        Me.Button1.TabIndex = 201
        Me.Button1.Text = "Add additional page"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBoxOther
        '
        Me.ComboBoxOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxOther.Location = New System.Drawing.Point(731, 106)
        Me.ComboBoxOther.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxOther.Name = "ComboBoxOther"
        Me.ComboBoxOther.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxOther.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxOther.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxOther.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxOther.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxOther.TabIndex = 131
        '
        'ComboBoxMR
        '
        Me.ComboBoxMR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxMR.Location = New System.Drawing.Point(731, 78)
        Me.ComboBoxMR.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxMR.Name = "ComboBoxMR"
        Me.ComboBoxMR.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxMR.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxMR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxMR.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxMR.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxMR.TabIndex = 130
        '
        'ComboBoxZS
        '
        Me.ComboBoxZS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxZS.Location = New System.Drawing.Point(462, 108)
        Me.ComboBoxZS.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxZS.Name = "ComboBoxZS"
        Me.ComboBoxZS.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxZS.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxZS.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxZS.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxZS.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxZS.TabIndex = 129
        '
        'ComboBoxEC
        '
        Me.ComboBoxEC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEC.Location = New System.Drawing.Point(462, 77)
        Me.ComboBoxEC.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEC.Name = "ComboBoxEC"
        Me.ComboBoxEC.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEC.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEC.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEC.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxEC.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxEC.TabIndex = 128
        '
        'ComboBoxLS
        '
        Me.ComboBoxLS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLS.Location = New System.Drawing.Point(206, 133)
        Me.ComboBoxLS.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxLS.Name = "ComboBoxLS"
        Me.ComboBoxLS.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxLS.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxLS.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxLS.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxLS.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxLS.TabIndex = 127
        '
        'ComboBoxLE
        '
        Me.ComboBoxLE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLE.Location = New System.Drawing.Point(206, 106)
        Me.ComboBoxLE.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxLE.Name = "ComboBoxLE"
        Me.ComboBoxLE.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxLE.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxLE.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxLE.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxLE.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxLE.TabIndex = 126
        '
        'ComboBoxLL
        '
        Me.ComboBoxLL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLL.Location = New System.Drawing.Point(206, 78)
        Me.ComboBoxLL.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxLL.Name = "ComboBoxLL"
        Me.ComboBoxLL.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxLL.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxLL.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxLL.Properties.Items.AddRange(New Object() {"✔", "N/A"})
        Me.ComboBoxLL.Size = New System.Drawing.Size(61, 20)
        Me.ComboBoxLL.TabIndex = 125
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(5, 173)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(423, 23)
        Me.LabelControl6.TabIndex = 79
        Me.LabelControl6.Text = "* Test results are recorded to additional numbered page(s) and provided to:"
        '
        'TextEditTestTo
        '
        Me.TextEditTestTo.Location = New System.Drawing.Point(7, 200)
        Me.TextEditTestTo.Name = "TextEditTestTo"
        Me.TextEditTestTo.Size = New System.Drawing.Size(421, 20)
        Me.TextEditTestTo.TabIndex = 200
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(7, 75)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(150, 23)
        Me.LabelControl3.TabIndex = 77
        Me.LabelControl3.Text = "Between conductors"
        '
        'OTHER
        '
        Me.OTHER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OTHER.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.OTHER.Location = New System.Drawing.Point(573, 103)
        Me.OTHER.Margin = New System.Windows.Forms.Padding(4)
        Me.OTHER.Name = "OTHER"
        Me.OTHER.Size = New System.Drawing.Size(135, 23)
        Me.OTHER.TabIndex = 75
        Me.OTHER.Text = "Other tests"
        '
        'MCR
        '
        Me.MCR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MCR.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.MCR.Location = New System.Drawing.Point(573, 76)
        Me.MCR.Margin = New System.Windows.Forms.Padding(4)
        Me.MCR.Name = "MCR"
        Me.MCR.Size = New System.Drawing.Size(140, 23)
        Me.MCR.TabIndex = 73
        Me.MCR.Text = "Maximum circuit resistance"
        '
        'LabelControl11
        '
        Me.LabelControl11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl11.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl11.Location = New System.Drawing.Point(573, 49)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(208, 23)
        Me.LabelControl11.TabIndex = 72
        Me.LabelControl11.Text = "Test(s) required by manufacturer, if any:"
        '
        'ELP
        '
        Me.ELP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ELP.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.ELP.Location = New System.Drawing.Point(304, 106)
        Me.ELP.Margin = New System.Windows.Forms.Padding(4)
        Me.ELP.Name = "ELP"
        Me.ELP.Size = New System.Drawing.Size(139, 23)
        Me.ELP.TabIndex = 70
        Me.ELP.Text = "Earth fault loop impedance"
        '
        'LabelControl7
        '
        Me.LabelControl7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl7.Location = New System.Drawing.Point(304, 75)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(86, 23)
        Me.LabelControl7.TabIndex = 68
        Me.LabelControl7.Text = "Earth continuity"
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl8.Location = New System.Drawing.Point(304, 49)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(152, 23)
        Me.LabelControl8.TabIndex = 67
        Me.LabelControl8.Text = "Supply circuit(s) tests:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(4, 132)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(198, 23)
        Me.LabelControl5.TabIndex = 65
        Me.LabelControl5.Text = "Between conductors and screen (if any)"
        '
        'LabelControl4
        '
        Me.LabelControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(5, 103)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(152, 23)
        Me.LabelControl4.TabIndex = 63
        Me.LabelControl4.Text = "Between conductors and Earth"
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(5, 49)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(152, 23)
        Me.LabelControl2.TabIndex = 59
        Me.LabelControl2.Text = "Insulation resistance tests:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(6, 24)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(832, 23)
        Me.LabelControl1.TabIndex = 54
        Me.LabelControl1.Text = "Wiring has been tested in accordance with the recommendations of Clause 38 of BS " &
    "5839-1:2017"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.MemoEditSpecs)
        Me.GroupControl1.Controls.Add(Me.LabelControl22)
        Me.GroupControl1.Location = New System.Drawing.Point(5, 570)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(855, 145)
        Me.GroupControl1.TabIndex = 12
        Me.GroupControl1.Text = "SPECIFICATION"
        '
        'MemoEditSpecs
        '
        Me.MemoEditSpecs.Location = New System.Drawing.Point(6, 50)
        Me.MemoEditSpecs.Name = "MemoEditSpecs"
        Me.MemoEditSpecs.Size = New System.Drawing.Size(844, 90)
        Me.MemoEditSpecs.TabIndex = 55
        '
        'LabelControl22
        '
        Me.LabelControl22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl22.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl22.Location = New System.Drawing.Point(6, 22)
        Me.LabelControl22.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(832, 24)
        Me.LabelControl22.TabIndex = 4
        Me.LabelControl22.Text = "Specification against which system was installed:"
        '
        'ElectricalContractorDetailsGeneral1
        '
        Me.ElectricalContractorDetailsGeneral1.Location = New System.Drawing.Point(3, 1058)
        Me.ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        Me.ElectricalContractorDetailsGeneral1.Size = New System.Drawing.Size(856, 142)
        Me.ElectricalContractorDetailsGeneral1.TabIndex = 11
        Me.ElectricalContractorDetailsGeneral1.Title = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'CerficateAcceptanceGeneral1
        '
        Me.CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        Me.CerficateAcceptanceGeneral1.AcceptanceNote = "For the INSTALLATION of the system:"
        Me.CerficateAcceptanceGeneral1.Location = New System.Drawing.Point(4, 828)
        Me.CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        Me.CerficateAcceptanceGeneral1.Size = New System.Drawing.Size(855, 224)
        Me.CerficateAcceptanceGeneral1.TabIndex = 10
        Me.CerficateAcceptanceGeneral1.Title = "CERTIFICATE OF INSTALLATION"
        '
        'RelatedReferenceDocumentsGeneral1
        '
        Me.RelatedReferenceDocumentsGeneral1.Location = New System.Drawing.Point(4, 721)
        Me.RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        Me.RelatedReferenceDocumentsGeneral1.Size = New System.Drawing.Size(855, 101)
        Me.RelatedReferenceDocumentsGeneral1.TabIndex = 5
        Me.RelatedReferenceDocumentsGeneral1.Title = "RELATED REFERENCE DOCUMENTS"
        '
        'InstallationInfoGeneral1
        '
        Me.InstallationInfoGeneral1.Location = New System.Drawing.Point(4, 140)
        Me.InstallationInfoGeneral1.Name = "InstallationInfoGeneral1"
        Me.InstallationInfoGeneral1.Size = New System.Drawing.Size(856, 166)
        Me.InstallationInfoGeneral1.TabIndex = 8
        Me.InstallationInfoGeneral1.Title = "DETAILS OF THE INSTALLATION"
        '
        'ClientInfoGeneral1
        '
        Me.ClientInfoGeneral1.Location = New System.Drawing.Point(4, 5)
        Me.ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        Me.ClientInfoGeneral1.Size = New System.Drawing.Size(856, 130)
        Me.ClientInfoGeneral1.TabIndex = 7
        Me.ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        '
        'FireAlarmControl_6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.ElectricalContractorDetailsGeneral1)
        Me.Controls.Add(Me.CerficateAcceptanceGeneral1)
        Me.Controls.Add(Me.RelatedReferenceDocumentsGeneral1)
        Me.Controls.Add(Me.InstallationInfoGeneral1)
        Me.Controls.Add(Me.ClientInfoGeneral1)
        Me.Controls.Add(Me.GroupControl2)
        Me.Name = "FireAlarmControl_6"
        Me.Size = New System.Drawing.Size(863, 1211)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.ComboBoxOther.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxMR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxZS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxLS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxLE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxLL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditTestTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.MemoEditSpecs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents InstallationInfoGeneral1 As InstallationInfoGeneral
    Friend WithEvents RelatedReferenceDocumentsGeneral1 As RelatedReferenceDocumentsGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As ElectricalContractorDetailsGeneral
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MCR As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ELP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MemoEditSpecs As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OTHER As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditTestTo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ComboBoxOther As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxMR As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxZS As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEC As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxLS As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxLE As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxLL As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
