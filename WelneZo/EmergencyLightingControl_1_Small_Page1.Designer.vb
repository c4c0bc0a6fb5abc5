<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLightingControl_1_Small_Page1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmergencyLightingControl_1_Small_Page1))
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.EmergencyLightingDeviations1 = New WelneZo.EmergencyLightingControl_1_Deviations()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_AddTemplate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Remove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_RemoveAll = New System.Windows.Forms.ToolStripButton()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.MemoEdit_RelatedDocuments = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextEditTesterPosition = New DevExpress.XtraEditors.TextEdit()
        Me.TestedDate = New DevExpress.XtraEditors.DateEdit()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.ChecboxTested_UseSignature = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboboxTested_Name = New DevExpress.XtraEditors.TextEdit()
        Me.Inspector_2_Sing = New DevExpress.XtraEditors.GroupControl()
        Me.Position_1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Design_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.Designer_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Designer_1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.I_NextInspection = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.ElectricalContractorDetailsGeneral1 = New WelneZo.ElectricalContractorDetailsGeneral()
        Me.InstallationInfoGeneral1 = New WelneZo.InstallationInfoGeneral()
        Me.ClientInfoGeneral1 = New WelneZo.ClientInfoGeneral()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.MemoEdit_RelatedDocuments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.TextEditTesterPosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestedDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChecboxTested_UseSignature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboboxTested_Name.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Inspector_2_Sing.SuspendLayout()
        CType(Me.Position_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.I_NextInspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlClient.Controls.Add(Me.ToolStripContainer1)
        Me.GroupControlClient.Location = New System.Drawing.Point(4, 368)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(1003, 298)
        Me.GroupControlClient.TabIndex = 8
        Me.GroupControlClient.Text = "3: DETAILS OF DEVIATIONS FROM THE STANDARD"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.EmergencyLightingDeviations1)
        Me.ToolStripContainer1.ContentPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(999, 250)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(2, 23)
        Me.ToolStripContainer1.Margin = New System.Windows.Forms.Padding(2)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(999, 273)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip2)
        '
        'EmergencyLightingDeviations1
        '
        Me.EmergencyLightingDeviations1.Dock = System.Windows.Forms.DockStyle.Top
        Me.EmergencyLightingDeviations1.Location = New System.Drawing.Point(0, 0)
        Me.EmergencyLightingDeviations1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmergencyLightingDeviations1.Name = "EmergencyLightingDeviations1"
        Me.EmergencyLightingDeviations1.Size = New System.Drawing.Size(999, 501)
        Me.EmergencyLightingDeviations1.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Add, Me.ToolStripButton_AddTemplate, Me.ToolStripButton_Remove, Me.ToolStripButton_RemoveAll})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(999, 23)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 3
        '
        'ToolStripButton_Add
        '
        Me.ToolStripButton_Add.Image = CType(resources.GetObject("ToolStripButton_Add.Image"), System.Drawing.Image)
        Me.ToolStripButton_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Add.Name = "ToolStripButton_Add"
        Me.ToolStripButton_Add.Size = New System.Drawing.Size(102, 20)
        Me.ToolStripButton_Add.Text = "Add Deviation"
        '
        'ToolStripButton_AddTemplate
        '
        Me.ToolStripButton_AddTemplate.Image = CType(resources.GetObject("ToolStripButton_AddTemplate.Image"), System.Drawing.Image)
        Me.ToolStripButton_AddTemplate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_AddTemplate.Name = "ToolStripButton_AddTemplate"
        Me.ToolStripButton_AddTemplate.Size = New System.Drawing.Size(133, 20)
        Me.ToolStripButton_AddTemplate.Text = "Add from templates"
        '
        'ToolStripButton_Remove
        '
        Me.ToolStripButton_Remove.Image = CType(resources.GetObject("ToolStripButton_Remove.Image"), System.Drawing.Image)
        Me.ToolStripButton_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Remove.Name = "ToolStripButton_Remove"
        Me.ToolStripButton_Remove.Size = New System.Drawing.Size(116, 20)
        Me.ToolStripButton_Remove.Text = "Remove selected"
        '
        'ToolStripButton_RemoveAll
        '
        Me.ToolStripButton_RemoveAll.Image = CType(resources.GetObject("ToolStripButton_RemoveAll.Image"), System.Drawing.Image)
        Me.ToolStripButton_RemoveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RemoveAll.Name = "ToolStripButton_RemoveAll"
        Me.ToolStripButton_RemoveAll.Size = New System.Drawing.Size(85, 20)
        Me.ToolStripButton_RemoveAll.Text = "Remove all"
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.MemoEdit_RelatedDocuments)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.LabelControl51)
        Me.GroupControl1.Controls.Add(Me.GroupBox4)
        Me.GroupControl1.Location = New System.Drawing.Point(4, 673)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1001, 314)
        Me.GroupControl1.TabIndex = 9
        Me.GroupControl1.Text = "4. RELATED REFERENCE DOCUMENTS"
        '
        'MemoEdit_RelatedDocuments
        '
        Me.MemoEdit_RelatedDocuments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEdit_RelatedDocuments.Location = New System.Drawing.Point(10, 242)
        Me.MemoEdit_RelatedDocuments.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MemoEdit_RelatedDocuments.Name = "MemoEdit_RelatedDocuments"
        Me.MemoEdit_RelatedDocuments.Size = New System.Drawing.Size(985, 66)
        Me.MemoEdit_RelatedDocuments.TabIndex = 67
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(12, 66)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(983, 170)
        Me.LabelControl1.TabIndex = 66
        Me.LabelControl1.Text = resources.GetString("LabelControl1.Text")
        '
        'LabelControl51
        '
        Me.LabelControl51.Location = New System.Drawing.Point(10, 38)
        Me.LabelControl51.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(281, 13)
        Me.LabelControl51.TabIndex = 65
        Me.LabelControl51.Text = "This Certificate is only valid when accompanied by current:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextEditTesterPosition)
        Me.GroupBox4.Controls.Add(Me.TestedDate)
        Me.GroupBox4.Controls.Add(Me.SimpleButton6)
        Me.GroupBox4.Controls.Add(Me.LabelControl39)
        Me.GroupBox4.Controls.Add(Me.LabelControl37)
        Me.GroupBox4.Controls.Add(Me.ChecboxTested_UseSignature)
        Me.GroupBox4.Controls.Add(Me.LabelControl36)
        Me.GroupBox4.Controls.Add(Me.LabelControl38)
        Me.GroupBox4.Controls.Add(Me.ComboboxTested_Name)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 436)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(1018, 72)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Tested by"
        '
        'TextEditTesterPosition
        '
        Me.TextEditTesterPosition.Location = New System.Drawing.Point(812, 33)
        Me.TextEditTesterPosition.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEditTesterPosition.Name = "TextEditTesterPosition"
        Me.TextEditTesterPosition.Size = New System.Drawing.Size(181, 20)
        Me.TextEditTesterPosition.TabIndex = 72
        '
        'TestedDate
        '
        Me.TestedDate.EditValue = Nothing
        Me.TestedDate.Location = New System.Drawing.Point(154, 31)
        Me.TestedDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TestedDate.Name = "TestedDate"
        Me.TestedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TestedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TestedDate.Properties.DisplayFormat.FormatString = ""
        Me.TestedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.TestedDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.TestedDate.Size = New System.Drawing.Size(120, 20)
        Me.TestedDate.TabIndex = 71
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Location = New System.Drawing.Point(712, 28)
        Me.SimpleButton6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(30, 27)
        Me.SimpleButton6.TabIndex = 70
        Me.SimpleButton6.TabStop = False
        Me.SimpleButton6.Text = "..."
        '
        'LabelControl39
        '
        Me.LabelControl39.Location = New System.Drawing.Point(763, 36)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl39.TabIndex = 54
        Me.LabelControl39.Text = "Position"
        '
        'LabelControl37
        '
        Me.LabelControl37.Location = New System.Drawing.Point(7, 36)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl37.TabIndex = 50
        Me.LabelControl37.Text = "Signature"
        '
        'ChecboxTested_UseSignature
        '
        Me.ChecboxTested_UseSignature.Location = New System.Drawing.Point(64, 36)
        Me.ChecboxTested_UseSignature.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChecboxTested_UseSignature.Name = "ChecboxTested_UseSignature"
        Me.ChecboxTested_UseSignature.Properties.Caption = "Use"
        Me.ChecboxTested_UseSignature.Size = New System.Drawing.Size(55, 20)
        Me.ChecboxTested_UseSignature.TabIndex = 53
        '
        'LabelControl36
        '
        Me.LabelControl36.Location = New System.Drawing.Point(121, 35)
        Me.LabelControl36.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl36.TabIndex = 51
        Me.LabelControl36.Text = "Date"
        '
        'LabelControl38
        '
        Me.LabelControl38.Location = New System.Drawing.Point(312, 36)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl38.TabIndex = 49
        Me.LabelControl38.Text = "Name"
        '
        'ComboboxTested_Name
        '
        Me.ComboboxTested_Name.Location = New System.Drawing.Point(350, 32)
        Me.ComboboxTested_Name.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboboxTested_Name.Name = "ComboboxTested_Name"
        Me.ComboboxTested_Name.Size = New System.Drawing.Size(355, 20)
        Me.ComboboxTested_Name.TabIndex = 48
        '
        'Inspector_2_Sing
        '
        Me.Inspector_2_Sing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2_Sing.Controls.Add(Me.Position_1)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl13)
        Me.Inspector_2_Sing.Controls.Add(Me.SimpleButtonEnginner1)
        Me.Inspector_2_Sing.Controls.Add(Me.Design_1_Sign_Use)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl12)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl40)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl42)
        Me.Inspector_2_Sing.Controls.Add(Me.Designer_1_Date)
        Me.Inspector_2_Sing.Controls.Add(Me.Designer_1)
        Me.Inspector_2_Sing.Controls.Add(Me.Label2)
        Me.Inspector_2_Sing.Location = New System.Drawing.Point(6, 1111)
        Me.Inspector_2_Sing.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Inspector_2_Sing.Name = "Inspector_2_Sing"
        Me.Inspector_2_Sing.Size = New System.Drawing.Size(999, 138)
        Me.Inspector_2_Sing.TabIndex = 11
        Me.Inspector_2_Sing.Text = "6. DECLARATION OF CONFORMITY"
        '
        'Position_1
        '
        Me.Position_1.Location = New System.Drawing.Point(346, 102)
        Me.Position_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Position_1.Name = "Position_1"
        Me.Position_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Position_1.Properties.Appearance.Options.UseFont = True
        Me.Position_1.Size = New System.Drawing.Size(208, 20)
        Me.Position_1.TabIndex = 88
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(298, 103)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl13.TabIndex = 87
        Me.LabelControl13.Text = "Position"
        '
        'SimpleButtonEnginner1
        '
        Me.SimpleButtonEnginner1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonEnginner1.Location = New System.Drawing.Point(960, 98)
        Me.SimpleButtonEnginner1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        Me.SimpleButtonEnginner1.Size = New System.Drawing.Size(30, 27)
        Me.SimpleButtonEnginner1.TabIndex = 86
        Me.SimpleButtonEnginner1.TabStop = False
        Me.SimpleButtonEnginner1.Text = "..."
        '
        'Design_1_Sign_Use
        '
        Me.Design_1_Sign_Use.Location = New System.Drawing.Point(65, 100)
        Me.Design_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Design_1_Sign_Use.Name = "Design_1_Sign_Use"
        Me.Design_1_Sign_Use.Properties.Caption = "Use"
        Me.Design_1_Sign_Use.Size = New System.Drawing.Size(55, 20)
        Me.Design_1_Sign_Use.TabIndex = 85
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(578, 106)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl12.TabIndex = 84
        Me.LabelControl12.Text = "Name"
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(127, 104)
        Me.LabelControl40.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl40.TabIndex = 82
        Me.LabelControl40.Text = "Date"
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(6, 104)
        Me.LabelControl42.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl42.TabIndex = 81
        Me.LabelControl42.Text = "Signature"
        '
        'Designer_1_Date
        '
        Me.Designer_1_Date.EditValue = Nothing
        Me.Designer_1_Date.Location = New System.Drawing.Point(161, 102)
        Me.Designer_1_Date.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Designer_1_Date.Name = "Designer_1_Date"
        Me.Designer_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Designer_1_Date.Properties.Appearance.Options.UseFont = True
        Me.Designer_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.Designer_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Designer_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Designer_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.Designer_1_Date.Size = New System.Drawing.Size(120, 20)
        Me.Designer_1_Date.TabIndex = 83
        '
        'Designer_1
        '
        Me.Designer_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Designer_1.Location = New System.Drawing.Point(616, 100)
        Me.Designer_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Designer_1.Name = "Designer_1"
        Me.Designer_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Designer_1.Properties.Appearance.Options.UseFont = True
        Me.Designer_1.Size = New System.Drawing.Size(327, 20)
        Me.Designer_1.TabIndex = 80
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(5, 29)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(973, 72)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.I_NextInspection)
        Me.GroupControl2.Controls.Add(Me.LabelControl26)
        Me.GroupControl2.Controls.Add(Me.LabelControl24)
        Me.GroupControl2.Location = New System.Drawing.Point(4, 995)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(1001, 108)
        Me.GroupControl2.TabIndex = 10
        Me.GroupControl2.Text = "5. NEXT INSPECTION"
        '
        'I_NextInspection
        '
        Me.I_NextInspection.Location = New System.Drawing.Point(6, 63)
        Me.I_NextInspection.Margin = New System.Windows.Forms.Padding(5)
        Me.I_NextInspection.Name = "I_NextInspection"
        Me.I_NextInspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.I_NextInspection.Properties.Appearance.Options.UseFont = True
        Me.I_NextInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.I_NextInspection.Properties.Items.AddRange(New Object() {"10 Years", "10 Years or change of tenant/owner", "5 Years", "5 Years or change of tenant/owner", "4 Years", "4 Years or change of tenant/owner", "3 Years", "2 Years", "18 Months", "12 Months", "6 Months", "3 Months", "2 Months", "6 Weeks", "5 Weeks", "4 Weeks", "3 Weeks", "2 Weeks", "1 Week"})
        Me.I_NextInspection.Size = New System.Drawing.Size(449, 20)
        Me.I_NextInspection.TabIndex = 16
        '
        'LabelControl26
        '
        Me.LabelControl26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(464, 67)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(306, 13)
        Me.LabelControl26.TabIndex = 15
        Me.LabelControl26.Text = "(Enter interval in terms of years, months or weeks, as appropriate)"
        '
        'LabelControl24
        '
        Me.LabelControl24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl24.Location = New System.Drawing.Point(10, 31)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(972, 30)
        Me.LabelControl24.TabIndex = 14
        Me.LabelControl24.Text = "I,We, the designer, RECOMMEND that this installation is further inspected and tes" & _
    "ted after an interval of not more than:"
        '
        'ElectricalContractorDetailsGeneral1
        '
        Me.ElectricalContractorDetailsGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElectricalContractorDetailsGeneral1.Location = New System.Drawing.Point(6, 1257)
        Me.ElectricalContractorDetailsGeneral1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        Me.ElectricalContractorDetailsGeneral1.Size = New System.Drawing.Size(1000, 164)
        Me.ElectricalContractorDetailsGeneral1.TabIndex = 12
        Me.ElectricalContractorDetailsGeneral1.Title = "7. DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'InstallationInfoGeneral1
        '
        Me.InstallationInfoGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallationInfoGeneral1.ExtentText = "Extent of the installation covered by this certificate:"
        Me.InstallationInfoGeneral1.Location = New System.Drawing.Point(4, 167)
        Me.InstallationInfoGeneral1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.InstallationInfoGeneral1.Name = "InstallationInfoGeneral1"
        Me.InstallationInfoGeneral1.Size = New System.Drawing.Size(1004, 194)
        Me.InstallationInfoGeneral1.TabIndex = 7
        Me.InstallationInfoGeneral1.Title = "2. DETAILS OF THE EMERGENCY LIGHTING INSTALLATION"
        '
        'ClientInfoGeneral1
        '
        Me.ClientInfoGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClientInfoGeneral1.Location = New System.Drawing.Point(4, 3)
        Me.ClientInfoGeneral1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        Me.ClientInfoGeneral1.Size = New System.Drawing.Size(1004, 157)
        Me.ClientInfoGeneral1.TabIndex = 0
        Me.ClientInfoGeneral1.Title = "1. DETAILS OF THE CLIENT"
        '
        'EmergencyLightingControl_1_Small_Page1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ElectricalContractorDetailsGeneral1)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.InstallationInfoGeneral1)
        Me.Controls.Add(Me.ClientInfoGeneral1)
        Me.Controls.Add(Me.Inspector_2_Sing)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.GroupControlClient)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "EmergencyLightingControl_1_Small_Page1"
        Me.Size = New System.Drawing.Size(1011, 1427)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.MemoEdit_RelatedDocuments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.TextEditTesterPosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TestedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TestedDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChecboxTested_UseSignature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboboxTested_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Inspector_2_Sing.ResumeLayout(False)
        Me.Inspector_2_Sing.PerformLayout()
        CType(Me.Position_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.I_NextInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextEditTesterPosition As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TestedDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl39 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ChecboxTested_UseSignature As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl36 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl38 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboboxTested_Name As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl51 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_2_Sing As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit_RelatedDocuments As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents ClientInfoGeneral1 As WelneZo.ClientInfoGeneral
    Friend WithEvents InstallationInfoGeneral1 As WelneZo.InstallationInfoGeneral
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_AddTemplate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_RemoveAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents I_NextInspection As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl24 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Position_1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonEnginner1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Design_1_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl42 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Designer_1_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Designer_1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ElectricalContractorDetailsGeneral1 As WelneZo.ElectricalContractorDetailsGeneral
    Friend WithEvents EmergencyLightingDeviations1 As EmergencyLightingControl_1_Deviations

End Class
