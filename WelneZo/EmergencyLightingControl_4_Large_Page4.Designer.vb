<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLightingControl_4_Large_Page4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmergencyLightingControl_4_Large_Page4))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.Inspector_2_Sing = New DevExpress.XtraEditors.GroupControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Review_Position = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonRenew = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.Review_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Review_Name = New DevExpress.XtraEditors.TextEdit()
        Me.Position_1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.Designer_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Designer_1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Review_Sing_use = New DevExpress.XtraEditors.CheckEdit()
        Me.Design_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.TextEdit_Details2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Details1 = New DevExpress.XtraEditors.TextEdit()
        Me.SeparatorControl4 = New DevExpress.XtraEditors.SeparatorControl()
        Me.ComboBoxEdit_Clause2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Clause1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl_AdditionalComments = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.SeparatorControl1 = New DevExpress.XtraEditors.SeparatorControl()
        Me.TextEdit_Serial1 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Model2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Serial2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Model1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.EmergencyLightingControl_4_Comformity1 = New WelneZo.EmergencyLightingControl_4_Comformity()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Inspector_2_Sing.SuspendLayout()
        CType(Me.Review_Position.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Review_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Review_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Review_Name.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Position_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Review_Sing_use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.TextEdit_Details2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Details1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Clause2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Clause1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl_AdditionalComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl_AdditionalComments.SuspendLayout()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Serial1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Model2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Serial2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Model1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.EmergencyLightingControl_4_Comformity1)
        Me.GroupControl1.Location = New System.Drawing.Point(5, 5)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1096, 615)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "12. VERIFICATION - DECLARATION OF CONFORMITY"
        '
        'Inspector_2_Sing
        '
        Me.Inspector_2_Sing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2_Sing.Controls.Add(Me.Label1)
        Me.Inspector_2_Sing.Controls.Add(Me.Review_Position)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl10)
        Me.Inspector_2_Sing.Controls.Add(Me.SimpleButtonRenew)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl11)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl12)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl13)
        Me.Inspector_2_Sing.Controls.Add(Me.Review_Date)
        Me.Inspector_2_Sing.Controls.Add(Me.Review_Name)
        Me.Inspector_2_Sing.Controls.Add(Me.Position_1)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl14)
        Me.Inspector_2_Sing.Controls.Add(Me.SimpleButtonEnginner1)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl15)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl40)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl42)
        Me.Inspector_2_Sing.Controls.Add(Me.Designer_1_Date)
        Me.Inspector_2_Sing.Controls.Add(Me.Designer_1)
        Me.Inspector_2_Sing.Controls.Add(Me.Label2)
        Me.Inspector_2_Sing.Controls.Add(Me.Review_Sing_use)
        Me.Inspector_2_Sing.Controls.Add(Me.Design_1_Sign_Use)
        Me.Inspector_2_Sing.Location = New System.Drawing.Point(5, 626)
        Me.Inspector_2_Sing.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Inspector_2_Sing.Name = "Inspector_2_Sing"
        Me.Inspector_2_Sing.Size = New System.Drawing.Size(1096, 186)
        Me.Inspector_2_Sing.TabIndex = 7
        Me.Inspector_2_Sing.Text = "VERIFICATION"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(4, 136)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "Reviewed by"
        '
        'Review_Position
        '
        Me.Review_Position.Location = New System.Drawing.Point(346, 159)
        Me.Review_Position.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Review_Position.Name = "Review_Position"
        Me.Review_Position.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Review_Position.Properties.Appearance.Options.UseFont = True
        Me.Review_Position.Size = New System.Drawing.Size(208, 20)
        Me.Review_Position.TabIndex = 97
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(298, 160)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl10.TabIndex = 96
        Me.LabelControl10.Text = "Position"
        '
        'SimpleButtonRenew
        '
        Me.SimpleButtonRenew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonRenew.Location = New System.Drawing.Point(1057, 156)
        Me.SimpleButtonRenew.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SimpleButtonRenew.Name = "SimpleButtonRenew"
        Me.SimpleButtonRenew.Size = New System.Drawing.Size(30, 27)
        Me.SimpleButtonRenew.TabIndex = 95
        Me.SimpleButtonRenew.TabStop = False
        Me.SimpleButtonRenew.Text = "..."
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(578, 164)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl11.TabIndex = 93
        Me.LabelControl11.Text = "Name"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(127, 162)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl12.TabIndex = 91
        Me.LabelControl12.Text = "Date"
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(7, 162)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl13.TabIndex = 90
        Me.LabelControl13.Text = "Signature"
        '
        'Review_Date
        '
        Me.Review_Date.EditValue = Nothing
        Me.Review_Date.Location = New System.Drawing.Point(161, 159)
        Me.Review_Date.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Review_Date.Name = "Review_Date"
        Me.Review_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Review_Date.Properties.Appearance.Options.UseFont = True
        Me.Review_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Review_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Review_Date.Properties.DisplayFormat.FormatString = ""
        Me.Review_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Review_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Review_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Review_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Review_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Review_Date.Size = New System.Drawing.Size(120, 20)
        Me.Review_Date.TabIndex = 92
        '
        'Review_Name
        '
        Me.Review_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Review_Name.Location = New System.Drawing.Point(616, 158)
        Me.Review_Name.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Review_Name.Name = "Review_Name"
        Me.Review_Name.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Review_Name.Properties.Appearance.Options.UseFont = True
        Me.Review_Name.Size = New System.Drawing.Size(424, 20)
        Me.Review_Name.TabIndex = 89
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
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(298, 103)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl14.TabIndex = 87
        Me.LabelControl14.Text = "Position"
        '
        'SimpleButtonEnginner1
        '
        Me.SimpleButtonEnginner1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonEnginner1.Location = New System.Drawing.Point(1057, 98)
        Me.SimpleButtonEnginner1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        Me.SimpleButtonEnginner1.Size = New System.Drawing.Size(30, 27)
        Me.SimpleButtonEnginner1.TabIndex = 86
        Me.SimpleButtonEnginner1.TabStop = False
        Me.SimpleButtonEnginner1.Text = "..."
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(578, 106)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl15.TabIndex = 84
        Me.LabelControl15.Text = "Name"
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
        Me.LabelControl42.Location = New System.Drawing.Point(7, 104)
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
        Me.Designer_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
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
        Me.Designer_1.Size = New System.Drawing.Size(424, 20)
        Me.Designer_1.TabIndex = 80
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(5, 29)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1083, 66)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Review_Sing_use
        '
        Me.Review_Sing_use.Location = New System.Drawing.Point(66, 158)
        Me.Review_Sing_use.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Review_Sing_use.Name = "Review_Sing_use"
        Me.Review_Sing_use.Properties.Caption = "Use"
        Me.Review_Sing_use.Size = New System.Drawing.Size(55, 20)
        Me.Review_Sing_use.TabIndex = 94
        '
        'Design_1_Sign_Use
        '
        Me.Design_1_Sign_Use.Location = New System.Drawing.Point(66, 100)
        Me.Design_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Design_1_Sign_Use.Name = "Design_1_Sign_Use"
        Me.Design_1_Sign_Use.Properties.Caption = "Use"
        Me.Design_1_Sign_Use.Size = New System.Drawing.Size(55, 20)
        Me.Design_1_Sign_Use.TabIndex = 85
        '
        'GroupControl4
        '
        Me.GroupControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl4.Controls.Add(Me.TextEdit_Details2)
        Me.GroupControl4.Controls.Add(Me.TextEdit_Details1)
        Me.GroupControl4.Controls.Add(Me.SeparatorControl4)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Clause2)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Clause1)
        Me.GroupControl4.Controls.Add(Me.LabelControl9)
        Me.GroupControl4.Controls.Add(Me.LabelControl8)
        Me.GroupControl4.Location = New System.Drawing.Point(5, 818)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(1096, 103)
        Me.GroupControl4.TabIndex = 96
        Me.GroupControl4.Text = "13. DETAILS OF DEVIATIONS FROM THE STANDARD"
        '
        'TextEdit_Details2
        '
        Me.TextEdit_Details2.Location = New System.Drawing.Point(245, 74)
        Me.TextEdit_Details2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Details2.Name = "TextEdit_Details2"
        Me.TextEdit_Details2.Size = New System.Drawing.Size(827, 20)
        Me.TextEdit_Details2.TabIndex = 14
        '
        'TextEdit_Details1
        '
        Me.TextEdit_Details1.Location = New System.Drawing.Point(245, 50)
        Me.TextEdit_Details1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Details1.Name = "TextEdit_Details1"
        Me.TextEdit_Details1.Size = New System.Drawing.Size(827, 20)
        Me.TextEdit_Details1.TabIndex = 13
        '
        'SeparatorControl4
        '
        Me.SeparatorControl4.LineOrientation = System.Windows.Forms.Orientation.Vertical
        Me.SeparatorControl4.Location = New System.Drawing.Point(216, 27)
        Me.SeparatorControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SeparatorControl4.Name = "SeparatorControl4"
        Me.SeparatorControl4.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.SeparatorControl4.Size = New System.Drawing.Size(22, 70)
        Me.SeparatorControl4.TabIndex = 12
        '
        'ComboBoxEdit_Clause2
        '
        Me.ComboBoxEdit_Clause2.Location = New System.Drawing.Point(12, 74)
        Me.ComboBoxEdit_Clause2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Clause2.Name = "ComboBoxEdit_Clause2"
        Me.ComboBoxEdit_Clause2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Clause2.Properties.Items.AddRange(New Object() {"X - Self Contained", "Z - Central Supply"})
        Me.ComboBoxEdit_Clause2.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Clause2.TabIndex = 8
        '
        'ComboBoxEdit_Clause1
        '
        Me.ComboBoxEdit_Clause1.Location = New System.Drawing.Point(12, 50)
        Me.ComboBoxEdit_Clause1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Clause1.Name = "ComboBoxEdit_Clause1"
        Me.ComboBoxEdit_Clause1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Clause1.Properties.Items.AddRange(New Object() {"X - Self Contained", "Z - Central Supply"})
        Me.ComboBoxEdit_Clause1.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Clause1.TabIndex = 4
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(245, 27)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(93, 13)
        Me.LabelControl9.TabIndex = 1
        Me.LabelControl9.Text = "Details of Deviation"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(12, 27)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl8.TabIndex = 0
        Me.LabelControl8.Text = "Clause number"
        '
        'GroupControl_AdditionalComments
        '
        Me.GroupControl_AdditionalComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl7)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.SeparatorControl1)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Serial1)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Model2)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Serial2)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Model1)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl6)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl5)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl4)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl3)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl2)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl1)
        Me.GroupControl_AdditionalComments.Location = New System.Drawing.Point(5, 929)
        Me.GroupControl_AdditionalComments.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupControl_AdditionalComments.Name = "GroupControl_AdditionalComments"
        Me.GroupControl_AdditionalComments.Size = New System.Drawing.Size(1096, 143)
        Me.GroupControl_AdditionalComments.TabIndex = 97
        Me.GroupControl_AdditionalComments.Text = "14. TEST INSTRUMENTS USED"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(439, 122)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(513, 13)
        Me.LabelControl7.TabIndex = 11
        Me.LabelControl7.Text = "Where verification requirement V8 is carried out by measurement, details of instr" &
    "uments MUST be recorded"
        '
        'SeparatorControl1
        '
        Me.SeparatorControl1.LineOrientation = System.Windows.Forms.Orientation.Vertical
        Me.SeparatorControl1.Location = New System.Drawing.Point(412, 27)
        Me.SeparatorControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SeparatorControl1.Name = "SeparatorControl1"
        Me.SeparatorControl1.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.SeparatorControl1.Size = New System.Drawing.Size(22, 99)
        Me.SeparatorControl1.TabIndex = 10
        '
        'TextEdit_Serial1
        '
        Me.TextEdit_Serial1.Location = New System.Drawing.Point(94, 83)
        Me.TextEdit_Serial1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Serial1.Name = "TextEdit_Serial1"
        Me.TextEdit_Serial1.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Serial1.TabIndex = 7
        '
        'TextEdit_Model2
        '
        Me.TextEdit_Model2.Location = New System.Drawing.Point(527, 55)
        Me.TextEdit_Model2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Model2.Name = "TextEdit_Model2"
        Me.TextEdit_Model2.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Model2.TabIndex = 8
        '
        'TextEdit_Serial2
        '
        Me.TextEdit_Serial2.Location = New System.Drawing.Point(527, 83)
        Me.TextEdit_Serial2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Serial2.Name = "TextEdit_Serial2"
        Me.TextEdit_Serial2.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Serial2.TabIndex = 9
        '
        'TextEdit_Model1
        '
        Me.TextEdit_Model1.Location = New System.Drawing.Point(94, 55)
        Me.TextEdit_Model1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Model1.Name = "TextEdit_Model1"
        Me.TextEdit_Model1.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Model1.TabIndex = 6
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(439, 59)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl6.TabIndex = 5
        Me.LabelControl6.Text = "Model:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(439, 87)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Serial Number:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(6, 87)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "Serial Number:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(439, 27)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(100, 13)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Instrument 2 (if any)"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(7, 59)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Model:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(7, 27)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(127, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Instrument 1 (Light Meter)"
        '
        'EmergencyLightingControl_4_Comformity1
        '
        Me.EmergencyLightingControl_4_Comformity1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmergencyLightingControl_4_Comformity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.EmergencyLightingControl_4_Comformity1.Location = New System.Drawing.Point(2, 23)
        Me.EmergencyLightingControl_4_Comformity1.Margin = New System.Windows.Forms.Padding(4)
        Me.EmergencyLightingControl_4_Comformity1.Name = "EmergencyLightingControl_4_Comformity1"
        Me.EmergencyLightingControl_4_Comformity1.Size = New System.Drawing.Size(1092, 590)
        Me.EmergencyLightingControl_4_Comformity1.TabIndex = 0
        '
        'EmergencyLightingControl_4_Large_Page4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Inspector_2_Sing)
        Me.Controls.Add(Me.GroupControl_AdditionalComments)
        Me.Controls.Add(Me.GroupControl4)
        Me.Controls.Add(Me.GroupControl1)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "EmergencyLightingControl_4_Large_Page4"
        Me.Size = New System.Drawing.Size(1108, 1078)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Inspector_2_Sing.ResumeLayout(False)
        Me.Inspector_2_Sing.PerformLayout()
        CType(Me.Review_Position.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Review_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Review_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Review_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Position_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Review_Sing_use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.TextEdit_Details2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Details1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Clause2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Clause1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl_AdditionalComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl_AdditionalComments.ResumeLayout(False)
        Me.GroupControl_AdditionalComments.PerformLayout()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Serial1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Model2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Serial2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Model1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TextEdit_Details2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Details1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SeparatorControl4 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents ComboBoxEdit_Clause2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Clause1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl_AdditionalComments As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SeparatorControl1 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents TextEdit_Serial1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Model2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Serial2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Model1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_2_Sing As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Review_Position As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonRenew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Review_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Review_Name As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Position_1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonEnginner1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl42 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Designer_1_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Designer_1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Review_Sing_use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Design_1_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents EmergencyLightingControl_4_Comformity1 As EmergencyLightingControl_4_Comformity
End Class
