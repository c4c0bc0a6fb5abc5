<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SolarPV_Design_Construction__Inspection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SolarPV_Design_Construction__Inspection))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.txtSupervisor = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtInspector = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SimpleButtonTester_2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonTester_1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Inspector_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.Inspector_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_2_Date = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Inspector_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Inspector_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.txtCompEmail = New System.Windows.Forms.TextBox()
        Me.txtEnrolment = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtTrading = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.Inspector_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtSupervisor)
        Me.GroupControl1.Controls.Add(Me.Label12)
        Me.GroupControl1.Controls.Add(Me.txtInspector)
        Me.GroupControl1.Controls.Add(Me.Label11)
        Me.GroupControl1.Controls.Add(Me.SimpleButtonTester_2)
        Me.GroupControl1.Controls.Add(Me.SimpleButtonTester_1)
        Me.GroupControl1.Controls.Add(Me.Inspector_2_Sign_Use)
        Me.GroupControl1.Controls.Add(Me.Inspector_1_Sign_Use)
        Me.GroupControl1.Controls.Add(Me.LabelControl65)
        Me.GroupControl1.Controls.Add(Me.LabelControl22)
        Me.GroupControl1.Controls.Add(Me.LabelControl31)
        Me.GroupControl1.Controls.Add(Me.LabelControl63)
        Me.GroupControl1.Controls.Add(Me.Inspector_2_Date)
        Me.GroupControl1.Controls.Add(Me.LabelControl64)
        Me.GroupControl1.Controls.Add(Me.LabelControl41)
        Me.GroupControl1.Controls.Add(Me.LabelControl43)
        Me.GroupControl1.Controls.Add(Me.LabelControl51)
        Me.GroupControl1.Controls.Add(Me.LabelControl53)
        Me.GroupControl1.Controls.Add(Me.LabelControl57)
        Me.GroupControl1.Controls.Add(Me.Inspector_1_Date)
        Me.GroupControl1.Controls.Add(Me.Inspector_1)
        Me.GroupControl1.Controls.Add(Me.Inspector_2)
        Me.GroupControl1.Controls.Add(Me.Label19)
        Me.GroupControl1.Controls.Add(Me.txtWebsite)
        Me.GroupControl1.Controls.Add(Me.txtCompEmail)
        Me.GroupControl1.Controls.Add(Me.txtEnrolment)
        Me.GroupControl1.Controls.Add(Me.txtMobile)
        Me.GroupControl1.Controls.Add(Me.txtTelephone)
        Me.GroupControl1.Controls.Add(Me.txtPostCode)
        Me.GroupControl1.Controls.Add(Me.txtCountry)
        Me.GroupControl1.Controls.Add(Me.txtTown)
        Me.GroupControl1.Controls.Add(Me.txtAddress)
        Me.GroupControl1.Controls.Add(Me.txtTrading)
        Me.GroupControl1.Controls.Add(Me.Label10)
        Me.GroupControl1.Controls.Add(Me.Label9)
        Me.GroupControl1.Controls.Add(Me.Label8)
        Me.GroupControl1.Controls.Add(Me.Label7)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(865, 433)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "For Design, Construction and Inspection and Testing"
        '
        'txtSupervisor
        '
        Me.txtSupervisor.Location = New System.Drawing.Point(308, 375)
        Me.txtSupervisor.Name = "txtSupervisor"
        Me.txtSupervisor.Size = New System.Drawing.Size(100, 21)
        Me.txtSupervisor.TabIndex = 71
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(258, 380)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "Position"
        '
        'txtInspector
        '
        Me.txtInspector.Location = New System.Drawing.Point(308, 312)
        Me.txtInspector.Name = "txtInspector"
        Me.txtInspector.Size = New System.Drawing.Size(100, 21)
        Me.txtInspector.TabIndex = 69
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(258, 317)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Position"
        '
        'SimpleButtonTester_2
        '
        Me.SimpleButtonTester_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonTester_2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButtonTester_2.Appearance.Options.UseFont = True
        Me.SimpleButtonTester_2.Location = New System.Drawing.Point(762, 373)
        Me.SimpleButtonTester_2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonTester_2.Name = "SimpleButtonTester_2"
        Me.SimpleButtonTester_2.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonTester_2.TabIndex = 67
        Me.SimpleButtonTester_2.TabStop = False
        Me.SimpleButtonTester_2.Text = "..."
        '
        'SimpleButtonTester_1
        '
        Me.SimpleButtonTester_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonTester_1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButtonTester_1.Appearance.Options.UseFont = True
        Me.SimpleButtonTester_1.Location = New System.Drawing.Point(762, 314)
        Me.SimpleButtonTester_1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonTester_1.Name = "SimpleButtonTester_1"
        Me.SimpleButtonTester_1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonTester_1.TabIndex = 65
        Me.SimpleButtonTester_1.TabStop = False
        Me.SimpleButtonTester_1.Text = "..."
        '
        'Inspector_2_Sign_Use
        '
        Me.Inspector_2_Sign_Use.Location = New System.Drawing.Point(77, 376)
        Me.Inspector_2_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2_Sign_Use.Name = "Inspector_2_Sign_Use"
        Me.Inspector_2_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Inspector_2_Sign_Use.Properties.Caption = "Use"
        Me.Inspector_2_Sign_Use.Size = New System.Drawing.Size(47, 20)
        Me.Inspector_2_Sign_Use.TabIndex = 66
        '
        'Inspector_1_Sign_Use
        '
        Me.Inspector_1_Sign_Use.Location = New System.Drawing.Point(77, 314)
        Me.Inspector_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_1_Sign_Use.Name = "Inspector_1_Sign_Use"
        Me.Inspector_1_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Inspector_1_Sign_Use.Properties.Caption = "Use"
        Me.Inspector_1_Sign_Use.Size = New System.Drawing.Size(40, 20)
        Me.Inspector_1_Sign_Use.TabIndex = 62
        '
        'LabelControl65
        '
        Me.LabelControl65.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl65.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl65.Appearance.Options.UseFont = True
        Me.LabelControl65.Location = New System.Drawing.Point(803, 381)
        Me.LabelControl65.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl65.TabIndex = 61
        Me.LabelControl65.Text = "Surpervisor"
        '
        'LabelControl22
        '
        Me.LabelControl22.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl22.Appearance.Options.UseFont = True
        Me.LabelControl22.Location = New System.Drawing.Point(132, 379)
        Me.LabelControl22.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl22.TabIndex = 60
        Me.LabelControl22.Text = "Date"
        '
        'LabelControl31
        '
        Me.LabelControl31.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl31.Appearance.Options.UseFont = True
        Me.LabelControl31.Location = New System.Drawing.Point(23, 378)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl31.TabIndex = 59
        Me.LabelControl31.Text = "Signature"
        '
        'LabelControl63
        '
        Me.LabelControl63.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl63.Appearance.Options.UseFont = True
        Me.LabelControl63.Location = New System.Drawing.Point(414, 378)
        Me.LabelControl63.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl63.TabIndex = 58
        Me.LabelControl63.Text = "Name"
        '
        'Inspector_2_Date
        '
        Me.Inspector_2_Date.EditValue = Nothing
        Me.Inspector_2_Date.Location = New System.Drawing.Point(170, 376)
        Me.Inspector_2_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2_Date.Name = "Inspector_2_Date"
        Me.Inspector_2_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2_Date.Properties.Appearance.Options.UseFont = True
        Me.Inspector_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_2_Date.Properties.DisplayFormat.FormatString = ""
        Me.Inspector_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Inspector_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Inspector_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Inspector_2_Date.Size = New System.Drawing.Size(74, 20)
        Me.Inspector_2_Date.TabIndex = 64
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl64.Appearance.Options.UseFont = True
        Me.LabelControl64.Location = New System.Drawing.Point(22, 353)
        Me.LabelControl64.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New System.Drawing.Size(165, 13)
        Me.LabelControl64.TabIndex = 57
        Me.LabelControl64.Text = "Report reviewed and confirmed by:"
        '
        'LabelControl41
        '
        Me.LabelControl41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl41.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl41.Appearance.Options.UseFont = True
        Me.LabelControl41.Location = New System.Drawing.Point(804, 320)
        Me.LabelControl41.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl41.TabIndex = 56
        Me.LabelControl41.Text = "Inspector"
        '
        'LabelControl43
        '
        Me.LabelControl43.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl43.Appearance.Options.UseFont = True
        Me.LabelControl43.Location = New System.Drawing.Point(132, 317)
        Me.LabelControl43.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl43.TabIndex = 54
        Me.LabelControl43.Text = "Date"
        '
        'LabelControl51
        '
        Me.LabelControl51.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl51.Appearance.Options.UseFont = True
        Me.LabelControl51.Location = New System.Drawing.Point(21, 317)
        Me.LabelControl51.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl51.TabIndex = 53
        Me.LabelControl51.Text = "Signature"
        '
        'LabelControl53
        '
        Me.LabelControl53.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl53.Appearance.Options.UseFont = True
        Me.LabelControl53.Location = New System.Drawing.Point(415, 317)
        Me.LabelControl53.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl53.TabIndex = 52
        Me.LabelControl53.Text = "Name"
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl57.Appearance.Options.UseFont = True
        Me.LabelControl57.Location = New System.Drawing.Point(22, 290)
        Me.LabelControl57.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(262, 13)
        Me.LabelControl57.TabIndex = 50
        Me.LabelControl57.Text = "For the INSPECTION AND TESTING of the installation:"
        '
        'Inspector_1_Date
        '
        Me.Inspector_1_Date.EditValue = Nothing
        Me.Inspector_1_Date.Location = New System.Drawing.Point(170, 313)
        Me.Inspector_1_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_1_Date.Name = "Inspector_1_Date"
        Me.Inspector_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_1_Date.Properties.Appearance.Options.UseFont = True
        Me.Inspector_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.Inspector_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Inspector_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Inspector_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Inspector_1_Date.Size = New System.Drawing.Size(74, 20)
        Me.Inspector_1_Date.TabIndex = 55
        '
        'Inspector_1
        '
        Me.Inspector_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_1.Location = New System.Drawing.Point(451, 316)
        Me.Inspector_1.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_1.Name = "Inspector_1"
        Me.Inspector_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_1.Properties.Appearance.Options.UseFont = True
        Me.Inspector_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_1.Size = New System.Drawing.Size(299, 20)
        Me.Inspector_1.TabIndex = 51
        '
        'Inspector_2
        '
        Me.Inspector_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2.Location = New System.Drawing.Point(451, 375)
        Me.Inspector_2.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2.Name = "Inspector_2"
        Me.Inspector_2.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2.Properties.Appearance.Options.UseFont = True
        Me.Inspector_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_2.Size = New System.Drawing.Size(299, 20)
        Me.Inspector_2.TabIndex = 63
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(21, 199)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(811, 87)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = resources.GetString("Label19.Text")
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(407, 88)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(442, 21)
        Me.txtWebsite.TabIndex = 19
        '
        'txtCompEmail
        '
        Me.txtCompEmail.Location = New System.Drawing.Point(407, 46)
        Me.txtCompEmail.Name = "txtCompEmail"
        Me.txtCompEmail.Size = New System.Drawing.Size(442, 21)
        Me.txtCompEmail.TabIndex = 18
        '
        'txtEnrolment
        '
        Me.txtEnrolment.Location = New System.Drawing.Point(260, 166)
        Me.txtEnrolment.Name = "txtEnrolment"
        Me.txtEnrolment.Size = New System.Drawing.Size(99, 21)
        Me.txtEnrolment.TabIndex = 17
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(260, 126)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(99, 21)
        Me.txtMobile.TabIndex = 16
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(259, 86)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(100, 21)
        Me.txtTelephone.TabIndex = 15
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(259, 46)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(100, 21)
        Me.txtPostCode.TabIndex = 14
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(22, 166)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(211, 21)
        Me.txtCountry.TabIndex = 13
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(22, 126)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(211, 21)
        Me.txtTown.TabIndex = 12
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(21, 86)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(211, 21)
        Me.txtAddress.TabIndex = 11
        '
        'txtTrading
        '
        Me.txtTrading.Location = New System.Drawing.Point(21, 46)
        Me.txtTrading.Name = "txtTrading"
        Me.txtTrading.Size = New System.Drawing.Size(211, 21)
        Me.txtTrading.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(407, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Website"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(407, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Company email"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(260, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Enrolment no"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(260, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Mobile number"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(259, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Telephone no"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(259, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Postcode"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Country"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Town"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Address"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Trading Title"
        '
        'SolarPV_Design_Construction__Inspection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "SolarPV_Design_Construction__Inspection"
        Me.Size = New System.Drawing.Size(865, 433)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.Inspector_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtWebsite As TextBox
    Friend WithEvents txtCompEmail As TextBox
    Friend WithEvents txtEnrolment As TextBox
    Friend WithEvents txtMobile As TextBox
    Friend WithEvents txtTelephone As TextBox
    Friend WithEvents txtPostCode As TextBox
    Friend WithEvents txtCountry As TextBox
    Friend WithEvents txtTown As TextBox
    Friend WithEvents txtAddress As TextBox
    Friend WithEvents txtTrading As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents SimpleButtonTester_2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonTester_1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Inspector_2_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Inspector_1_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl65 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl31 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl63 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_2_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl64 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl41 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl43 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl51 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl53 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl57 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_1_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Inspector_1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Inspector_2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtInspector As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtSupervisor As TextBox
    Friend WithEvents Label12 As Label
End Class
