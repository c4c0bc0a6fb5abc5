<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLighting_Page1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmergencyLighting_Page1))
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.RadioGroupEarthingArrangments = New DevExpress.XtraEditors.RadioGroup()
        Me.LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.ClientPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.ClientAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.DescriptionOfWork = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.InstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.InstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.MemoEdit1 = New DevExpress.XtraEditors.MemoEdit()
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
        Me.Inspection_Reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_Post_Code = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl76 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_Address = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl75 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_for_and_behalf_of = New DevExpress.XtraEditors.TextEdit()
        Me.Use_Reviewed = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Inspector_Position = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl68 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl72 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton_Inspector = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl69 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Inspector_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.Inspector_Name = New DevExpress.XtraEditors.TextEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelControl70 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl74 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl73 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl71 = New DevExpress.XtraEditors.LabelControl()
        Me.Confirmed_Name = New DevExpress.XtraEditors.TextEdit()
        Me.Confirmed_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.Confirmed_date = New DevExpress.XtraEditors.DateEdit()
        Me.SimpleButton_Confirmed = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl67 = New DevExpress.XtraEditors.LabelControl()
        Me.Confirmed_Position = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.EmergencyLightingDeviations1 = New WelneZo.EmergencyLightingDeviations()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.RadioGroupEarthingArrangments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.ClientPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DescriptionOfWork.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InstallationAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.TextEditTesterPosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestedDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChecboxTested_UseSignature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboboxTested_Name.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Inspector_2_Sing.SuspendLayout()
        CType(Me.Inspection_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Post_Code.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_for_and_behalf_of.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Use_Reviewed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Position.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Name.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Confirmed_Name.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Confirmed_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Confirmed_date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Confirmed_date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Confirmed_Position.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlClient.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupControlClient.AppearanceCaption.Options.UseFont = True
        Me.GroupControlClient.Controls.Add(Me.EmergencyLightingDeviations1)
        Me.GroupControlClient.Location = New System.Drawing.Point(6, 399)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(790, 409)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "PART3: DETAILS OF DEVIATIONS FROM THE STANDARD"
        '
        'RadioGroupEarthingArrangments
        '
        Me.RadioGroupEarthingArrangments.Location = New System.Drawing.Point(122, 203)
        Me.RadioGroupEarthingArrangments.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioGroupEarthingArrangments.Name = "RadioGroupEarthingArrangments"
        Me.RadioGroupEarthingArrangments.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RadioGroupEarthingArrangments.Properties.Appearance.Options.UseFont = True
        Me.RadioGroupEarthingArrangments.Properties.Columns = 5
        Me.RadioGroupEarthingArrangments.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RadioGroupEarthingArrangments.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "New"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "An addition"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "An alteration")})
        Me.RadioGroupEarthingArrangments.Size = New System.Drawing.Size(473, 28)
        Me.RadioGroupEarthingArrangments.TabIndex = 1
        '
        'LabelControlClient
        '
        Me.LabelControlClient.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControlClient.Appearance.Options.UseFont = True
        Me.LabelControlClient.Location = New System.Drawing.Point(5, 208)
        Me.LabelControlClient.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlClient.Name = "LabelControlClient"
        Me.LabelControlClient.Size = New System.Drawing.Size(106, 16)
        Me.LabelControlClient.TabIndex = 1
        Me.LabelControlClient.Text = "The installation is:"
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupControl2.AppearanceCaption.Options.UseFont = True
        Me.GroupControl2.Controls.Add(Me.ClientPostCode)
        Me.GroupControl2.Controls.Add(Me.LabelControl14)
        Me.GroupControl2.Controls.Add(Me.LabelControl24)
        Me.GroupControl2.Controls.Add(Me.ClientAddress)
        Me.GroupControl2.Location = New System.Drawing.Point(6, 13)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(789, 130)
        Me.GroupControl2.TabIndex = 1
        Me.GroupControl2.Text = "PART1: DETAILS OF THE CLIENT"
        '
        'ClientPostCode
        '
        Me.ClientPostCode.Location = New System.Drawing.Point(122, 97)
        Me.ClientPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.ClientPostCode.Name = "ClientPostCode"
        Me.ClientPostCode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.ClientPostCode.Properties.Appearance.Options.UseFont = True
        Me.ClientPostCode.Size = New System.Drawing.Size(100, 22)
        Me.ClientPostCode.TabIndex = 2
        '
        'LabelControl14
        '
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.Location = New System.Drawing.Point(6, 100)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(51, 16)
        Me.LabelControl14.TabIndex = 10
        Me.LabelControl14.Text = "Postcode"
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.Location = New System.Drawing.Point(6, 30)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(45, 32)
        Me.LabelControl24.TabIndex = 7
        Me.LabelControl24.Text = "Client" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address"
        '
        'ClientAddress
        '
        Me.ClientAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClientAddress.Location = New System.Drawing.Point(122, 33)
        Me.ClientAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.ClientAddress.Name = "ClientAddress"
        Me.ClientAddress.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.ClientAddress.Properties.Appearance.Options.UseFont = True
        Me.ClientAddress.Size = New System.Drawing.Size(660, 59)
        Me.ClientAddress.TabIndex = 1
        '
        'DescriptionOfWork
        '
        Me.DescriptionOfWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionOfWork.Location = New System.Drawing.Point(121, 130)
        Me.DescriptionOfWork.Margin = New System.Windows.Forms.Padding(4)
        Me.DescriptionOfWork.Name = "DescriptionOfWork"
        Me.DescriptionOfWork.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.DescriptionOfWork.Properties.Appearance.Options.UseFont = True
        Me.DescriptionOfWork.Size = New System.Drawing.Size(662, 65)
        Me.DescriptionOfWork.TabIndex = 5
        '
        'LabelControl27
        '
        Me.LabelControl27.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl27.Appearance.Options.UseFont = True
        Me.LabelControl27.Location = New System.Drawing.Point(8, 132)
        Me.LabelControl27.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(110, 48)
        Me.LabelControl27.TabIndex = 16
        Me.LabelControl27.Text = "Extent of the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installation covered" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by this cer" & _
    "tificate:"
        '
        'InstallationPostCode
        '
        Me.InstallationPostCode.Location = New System.Drawing.Point(121, 100)
        Me.InstallationPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.InstallationPostCode.Name = "InstallationPostCode"
        Me.InstallationPostCode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.InstallationPostCode.Properties.Appearance.Options.UseFont = True
        Me.InstallationPostCode.Size = New System.Drawing.Size(100, 22)
        Me.InstallationPostCode.TabIndex = 4
        '
        'LabelControl25
        '
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.Location = New System.Drawing.Point(5, 106)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(51, 16)
        Me.LabelControl25.TabIndex = 14
        Me.LabelControl25.Text = "Postcode"
        '
        'LabelControl26
        '
        Me.LabelControl26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(5, 40)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(62, 32)
        Me.LabelControl26.TabIndex = 12
        Me.LabelControl26.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address"
        '
        'InstallationAddress
        '
        Me.InstallationAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallationAddress.Location = New System.Drawing.Point(121, 38)
        Me.InstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.InstallationAddress.Name = "InstallationAddress"
        Me.InstallationAddress.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.InstallationAddress.Properties.Appearance.Options.UseFont = True
        Me.InstallationAddress.Size = New System.Drawing.Size(660, 59)
        Me.InstallationAddress.TabIndex = 3
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.MemoEdit1)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.LabelControl51)
        Me.GroupControl1.Controls.Add(Me.GroupBox4)
        Me.GroupControl1.Location = New System.Drawing.Point(6, 816)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(789, 282)
        Me.GroupControl1.TabIndex = 3
        Me.GroupControl1.Text = "PART4: RELATED REFERENCE DOCUMENTS"
        '
        'MemoEdit1
        '
        Me.MemoEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEdit1.Location = New System.Drawing.Point(13, 223)
        Me.MemoEdit1.Margin = New System.Windows.Forms.Padding(4)
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.MemoEdit1.Properties.Appearance.Options.UseFont = True
        Me.MemoEdit1.Size = New System.Drawing.Size(771, 51)
        Me.MemoEdit1.TabIndex = 67
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(13, 71)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(674, 144)
        Me.LabelControl1.TabIndex = 66
        Me.LabelControl1.Text = resources.GetString("LabelControl1.Text")
        '
        'LabelControl51
        '
        Me.LabelControl51.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl51.Appearance.Options.UseFont = True
        Me.LabelControl51.Location = New System.Drawing.Point(12, 41)
        Me.LabelControl51.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(404, 16)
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
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(11, 465)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(1164, 76)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Tested by"
        '
        'TextEditTesterPosition
        '
        Me.TextEditTesterPosition.Location = New System.Drawing.Point(928, 36)
        Me.TextEditTesterPosition.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditTesterPosition.Name = "TextEditTesterPosition"
        Me.TextEditTesterPosition.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextEditTesterPosition.Properties.Appearance.Options.UseFont = True
        Me.TextEditTesterPosition.Size = New System.Drawing.Size(207, 22)
        Me.TextEditTesterPosition.TabIndex = 72
        '
        'TestedDate
        '
        Me.TestedDate.EditValue = Nothing
        Me.TestedDate.Location = New System.Drawing.Point(176, 33)
        Me.TestedDate.Margin = New System.Windows.Forms.Padding(4)
        Me.TestedDate.Name = "TestedDate"
        Me.TestedDate.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TestedDate.Properties.Appearance.Options.UseFont = True
        Me.TestedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.TestedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.TestedDate.Properties.DisplayFormat.FormatString = ""
        Me.TestedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.TestedDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.TestedDate.Size = New System.Drawing.Size(137, 22)
        Me.TestedDate.TabIndex = 71
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButton6.Appearance.Options.UseFont = True
        Me.SimpleButton6.Location = New System.Drawing.Point(813, 30)
        Me.SimpleButton6.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton6.TabIndex = 70
        Me.SimpleButton6.TabStop = False
        Me.SimpleButton6.Text = "..."
        '
        'LabelControl39
        '
        Me.LabelControl39.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.Location = New System.Drawing.Point(872, 38)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(48, 16)
        Me.LabelControl39.TabIndex = 54
        Me.LabelControl39.Text = "Position"
        '
        'LabelControl37
        '
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New System.Drawing.Point(8, 38)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(57, 16)
        Me.LabelControl37.TabIndex = 50
        Me.LabelControl37.Text = "Signature"
        '
        'ChecboxTested_UseSignature
        '
        Me.ChecboxTested_UseSignature.Location = New System.Drawing.Point(73, 38)
        Me.ChecboxTested_UseSignature.Margin = New System.Windows.Forms.Padding(4)
        Me.ChecboxTested_UseSignature.Name = "ChecboxTested_UseSignature"
        Me.ChecboxTested_UseSignature.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ChecboxTested_UseSignature.Properties.Appearance.Options.UseFont = True
        Me.ChecboxTested_UseSignature.Properties.Caption = "Use"
        Me.ChecboxTested_UseSignature.Size = New System.Drawing.Size(63, 20)
        Me.ChecboxTested_UseSignature.TabIndex = 53
        '
        'LabelControl36
        '
        Me.LabelControl36.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl36.Appearance.Options.UseFont = True
        Me.LabelControl36.Location = New System.Drawing.Point(138, 37)
        Me.LabelControl36.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(29, 16)
        Me.LabelControl36.TabIndex = 51
        Me.LabelControl36.Text = "Date"
        '
        'LabelControl38
        '
        Me.LabelControl38.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl38.Appearance.Options.UseFont = True
        Me.LabelControl38.Location = New System.Drawing.Point(356, 38)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(37, 16)
        Me.LabelControl38.TabIndex = 49
        Me.LabelControl38.Text = "Name"
        '
        'ComboboxTested_Name
        '
        Me.ComboboxTested_Name.Location = New System.Drawing.Point(400, 34)
        Me.ComboboxTested_Name.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboboxTested_Name.Name = "ComboboxTested_Name"
        Me.ComboboxTested_Name.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ComboboxTested_Name.Properties.Appearance.Options.UseFont = True
        Me.ComboboxTested_Name.Size = New System.Drawing.Size(405, 22)
        Me.ComboboxTested_Name.TabIndex = 48
        '
        'Inspector_2_Sing
        '
        Me.Inspector_2_Sing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2_Sing.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_2_Sing.Appearance.Options.UseFont = True
        Me.Inspector_2_Sing.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Inspector_2_Sing.AppearanceCaption.Options.UseFont = True
        Me.Inspector_2_Sing.Controls.Add(Me.Inspection_Reg)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl65)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Post_Code)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl76)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Address)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl75)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl64)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_for_and_behalf_of)
        Me.Inspector_2_Sing.Controls.Add(Me.Use_Reviewed)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl66)
        Me.Inspector_2_Sing.Controls.Add(Me.Label2)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Position)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl68)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl72)
        Me.Inspector_2_Sing.Controls.Add(Me.SimpleButton_Inspector)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl69)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Date)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Sign_Use)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Name)
        Me.Inspector_2_Sing.Controls.Add(Me.Panel1)
        Me.Inspector_2_Sing.Location = New System.Drawing.Point(6, 1170)
        Me.Inspector_2_Sing.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2_Sing.Name = "Inspector_2_Sing"
        Me.Inspector_2_Sing.Size = New System.Drawing.Size(789, 483)
        Me.Inspector_2_Sing.TabIndex = 4
        Me.Inspector_2_Sing.Text = "PART4: DECLARATION"
        '
        'Inspection_Reg
        '
        Me.Inspection_Reg.Location = New System.Drawing.Point(587, 193)
        Me.Inspection_Reg.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspection_Reg.Name = "Inspection_Reg"
        Me.Inspection_Reg.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspection_Reg.Properties.Appearance.Options.UseFont = True
        Me.Inspection_Reg.Size = New System.Drawing.Size(180, 22)
        Me.Inspection_Reg.TabIndex = 6
        '
        'LabelControl65
        '
        Me.LabelControl65.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl65.Appearance.Options.UseFont = True
        Me.LabelControl65.Location = New System.Drawing.Point(375, 195)
        Me.LabelControl65.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New System.Drawing.Size(204, 16)
        Me.LabelControl65.TabIndex = 71
        Me.LabelControl65.Text = "Registration Number (if applicable):"
        '
        'Inspector_Post_Code
        '
        Me.Inspector_Post_Code.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_Post_Code.Location = New System.Drawing.Point(640, 260)
        Me.Inspector_Post_Code.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Post_Code.Name = "Inspector_Post_Code"
        Me.Inspector_Post_Code.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Post_Code.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Post_Code.Size = New System.Drawing.Size(100, 22)
        Me.Inspector_Post_Code.TabIndex = 8
        '
        'LabelControl76
        '
        Me.LabelControl76.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl76.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl76.Appearance.Options.UseFont = True
        Me.LabelControl76.Location = New System.Drawing.Point(581, 263)
        Me.LabelControl76.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl76.Name = "LabelControl76"
        Me.LabelControl76.Size = New System.Drawing.Size(51, 16)
        Me.LabelControl76.TabIndex = 69
        Me.LabelControl76.Text = "Postcode"
        '
        'Inspector_Address
        '
        Me.Inspector_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_Address.Location = New System.Drawing.Point(122, 223)
        Me.Inspector_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Address.Name = "Inspector_Address"
        Me.Inspector_Address.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Address.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Address.Size = New System.Drawing.Size(451, 59)
        Me.Inspector_Address.TabIndex = 7
        '
        'LabelControl75
        '
        Me.LabelControl75.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl75.Appearance.Options.UseFont = True
        Me.LabelControl75.Location = New System.Drawing.Point(12, 225)
        Me.LabelControl75.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl75.Name = "LabelControl75"
        Me.LabelControl75.Size = New System.Drawing.Size(51, 16)
        Me.LabelControl75.TabIndex = 67
        Me.LabelControl75.Text = "Address:"
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl64.Appearance.Options.UseFont = True
        Me.LabelControl64.Location = New System.Drawing.Point(11, 171)
        Me.LabelControl64.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New System.Drawing.Size(103, 16)
        Me.LabelControl64.TabIndex = 65
        Me.LabelControl64.Text = "For and behalf of:"
        '
        'Inspector_for_and_behalf_of
        '
        Me.Inspector_for_and_behalf_of.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_for_and_behalf_of.Location = New System.Drawing.Point(123, 168)
        Me.Inspector_for_and_behalf_of.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_for_and_behalf_of.Name = "Inspector_for_and_behalf_of"
        Me.Inspector_for_and_behalf_of.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_for_and_behalf_of.Properties.Appearance.Options.UseFont = True
        Me.Inspector_for_and_behalf_of.Size = New System.Drawing.Size(616, 22)
        Me.Inspector_for_and_behalf_of.TabIndex = 4
        '
        'Use_Reviewed
        '
        Me.Use_Reviewed.Location = New System.Drawing.Point(249, 331)
        Me.Use_Reviewed.Margin = New System.Windows.Forms.Padding(4)
        Me.Use_Reviewed.Name = "Use_Reviewed"
        Me.Use_Reviewed.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Use_Reviewed.Properties.Appearance.Options.UseFont = True
        Me.Use_Reviewed.Properties.Caption = "Use"
        Me.Use_Reviewed.Size = New System.Drawing.Size(63, 20)
        Me.Use_Reviewed.TabIndex = 1
        '
        'LabelControl66
        '
        Me.LabelControl66.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl66.Appearance.Options.UseFont = True
        Me.LabelControl66.Location = New System.Drawing.Point(8, 288)
        Me.LabelControl66.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(31, 16)
        Me.LabelControl66.TabIndex = 17
        Me.LabelControl66.Text = "Date:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(5, 31)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(779, 76)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Inspector_Position
        '
        Me.Inspector_Position.Location = New System.Drawing.Point(124, 195)
        Me.Inspector_Position.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Position.Name = "Inspector_Position"
        Me.Inspector_Position.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Position.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Position.Size = New System.Drawing.Size(243, 22)
        Me.Inspector_Position.TabIndex = 5
        '
        'LabelControl68
        '
        Me.LabelControl68.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl68.Appearance.Options.UseFont = True
        Me.LabelControl68.Location = New System.Drawing.Point(12, 115)
        Me.LabelControl68.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl68.Name = "LabelControl68"
        Me.LabelControl68.Size = New System.Drawing.Size(55, 16)
        Me.LabelControl68.TabIndex = 13
        Me.LabelControl68.Text = "Signature"
        '
        'LabelControl72
        '
        Me.LabelControl72.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl72.Appearance.Options.UseFont = True
        Me.LabelControl72.Location = New System.Drawing.Point(12, 198)
        Me.LabelControl72.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl72.Name = "LabelControl72"
        Me.LabelControl72.Size = New System.Drawing.Size(49, 16)
        Me.LabelControl72.TabIndex = 52
        Me.LabelControl72.Text = "Position:"
        '
        'SimpleButton_Inspector
        '
        Me.SimpleButton_Inspector.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton_Inspector.Location = New System.Drawing.Point(745, 139)
        Me.SimpleButton_Inspector.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton_Inspector.Name = "SimpleButton_Inspector"
        Me.SimpleButton_Inspector.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton_Inspector.TabIndex = 3
        Me.SimpleButton_Inspector.TabStop = False
        Me.SimpleButton_Inspector.Text = "..."
        '
        'LabelControl69
        '
        Me.LabelControl69.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl69.Appearance.Options.UseFont = True
        Me.LabelControl69.Location = New System.Drawing.Point(12, 144)
        Me.LabelControl69.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl69.Name = "LabelControl69"
        Me.LabelControl69.Size = New System.Drawing.Size(33, 16)
        Me.LabelControl69.TabIndex = 10
        Me.LabelControl69.Text = "Name"
        '
        'Inspector_Date
        '
        Me.Inspector_Date.EditValue = Nothing
        Me.Inspector_Date.Location = New System.Drawing.Point(122, 285)
        Me.Inspector_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Date.Name = "Inspector_Date"
        Me.Inspector_Date.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Date.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.Inspector_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.Inspector_Date.Properties.DisplayFormat.FormatString = ""
        Me.Inspector_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Inspector_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Inspector_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Inspector_Date.Size = New System.Drawing.Size(133, 22)
        Me.Inspector_Date.TabIndex = 9
        '
        'Inspector_Sign_Use
        '
        Me.Inspector_Sign_Use.Location = New System.Drawing.Point(122, 113)
        Me.Inspector_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Sign_Use.Name = "Inspector_Sign_Use"
        Me.Inspector_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Sign_Use.Properties.Caption = "Use"
        Me.Inspector_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Inspector_Sign_Use.TabIndex = 1
        '
        'Inspector_Name
        '
        Me.Inspector_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_Name.Location = New System.Drawing.Point(124, 141)
        Me.Inspector_Name.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Name.Name = "Inspector_Name"
        Me.Inspector_Name.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Name.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Name.Size = New System.Drawing.Size(616, 22)
        Me.Inspector_Name.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.LabelControl70)
        Me.Panel1.Controls.Add(Me.LabelControl74)
        Me.Panel1.Controls.Add(Me.LabelControl73)
        Me.Panel1.Controls.Add(Me.LabelControl71)
        Me.Panel1.Controls.Add(Me.Confirmed_Name)
        Me.Panel1.Controls.Add(Me.Confirmed_Sign_Use)
        Me.Panel1.Controls.Add(Me.Confirmed_date)
        Me.Panel1.Controls.Add(Me.SimpleButton_Confirmed)
        Me.Panel1.Controls.Add(Me.LabelControl67)
        Me.Panel1.Controls.Add(Me.Confirmed_Position)
        Me.Panel1.Location = New System.Drawing.Point(6, 327)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(783, 151)
        Me.Panel1.TabIndex = 10
        '
        'LabelControl70
        '
        Me.LabelControl70.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl70.Appearance.Options.UseFont = True
        Me.LabelControl70.Location = New System.Drawing.Point(4, 4)
        Me.LabelControl70.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl70.Name = "LabelControl70"
        Me.LabelControl70.Size = New System.Drawing.Size(230, 16)
        Me.LabelControl70.TabIndex = 53
        Me.LabelControl70.Text = "Report reviewed and confirmed by:"
        '
        'LabelControl74
        '
        Me.LabelControl74.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl74.Appearance.Options.UseFont = True
        Me.LabelControl74.Location = New System.Drawing.Point(5, 117)
        Me.LabelControl74.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl74.Name = "LabelControl74"
        Me.LabelControl74.Size = New System.Drawing.Size(26, 16)
        Me.LabelControl74.TabIndex = 57
        Me.LabelControl74.Text = "Date"
        '
        'LabelControl73
        '
        Me.LabelControl73.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl73.Appearance.Options.UseFont = True
        Me.LabelControl73.Location = New System.Drawing.Point(4, 28)
        Me.LabelControl73.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl73.Name = "LabelControl73"
        Me.LabelControl73.Size = New System.Drawing.Size(55, 16)
        Me.LabelControl73.TabIndex = 56
        Me.LabelControl73.Text = "Signature"
        '
        'LabelControl71
        '
        Me.LabelControl71.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl71.Appearance.Options.UseFont = True
        Me.LabelControl71.Location = New System.Drawing.Point(4, 57)
        Me.LabelControl71.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl71.Name = "LabelControl71"
        Me.LabelControl71.Size = New System.Drawing.Size(33, 16)
        Me.LabelControl71.TabIndex = 55
        Me.LabelControl71.Text = "Name"
        '
        'Confirmed_Name
        '
        Me.Confirmed_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Confirmed_Name.Location = New System.Drawing.Point(72, 54)
        Me.Confirmed_Name.Margin = New System.Windows.Forms.Padding(4)
        Me.Confirmed_Name.Name = "Confirmed_Name"
        Me.Confirmed_Name.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Confirmed_Name.Properties.Appearance.Options.UseFont = True
        Me.Confirmed_Name.Size = New System.Drawing.Size(660, 22)
        Me.Confirmed_Name.TabIndex = 3
        '
        'Confirmed_Sign_Use
        '
        Me.Confirmed_Sign_Use.Location = New System.Drawing.Point(72, 26)
        Me.Confirmed_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Confirmed_Sign_Use.Name = "Confirmed_Sign_Use"
        Me.Confirmed_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Confirmed_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Confirmed_Sign_Use.Properties.Caption = "Use"
        Me.Confirmed_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Confirmed_Sign_Use.TabIndex = 2
        '
        'Confirmed_date
        '
        Me.Confirmed_date.EditValue = Nothing
        Me.Confirmed_date.Location = New System.Drawing.Point(72, 114)
        Me.Confirmed_date.Margin = New System.Windows.Forms.Padding(4)
        Me.Confirmed_date.Name = "Confirmed_date"
        Me.Confirmed_date.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Confirmed_date.Properties.Appearance.Options.UseFont = True
        Me.Confirmed_date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.Confirmed_date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.Confirmed_date.Properties.DisplayFormat.FormatString = ""
        Me.Confirmed_date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Confirmed_date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Confirmed_date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Confirmed_date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Confirmed_date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Confirmed_date.Size = New System.Drawing.Size(133, 22)
        Me.Confirmed_date.TabIndex = 6
        '
        'SimpleButton_Confirmed
        '
        Me.SimpleButton_Confirmed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton_Confirmed.Location = New System.Drawing.Point(741, 52)
        Me.SimpleButton_Confirmed.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton_Confirmed.Name = "SimpleButton_Confirmed"
        Me.SimpleButton_Confirmed.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton_Confirmed.TabIndex = 4
        Me.SimpleButton_Confirmed.TabStop = False
        Me.SimpleButton_Confirmed.Text = "..."
        '
        'LabelControl67
        '
        Me.LabelControl67.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl67.Appearance.Options.UseFont = True
        Me.LabelControl67.Location = New System.Drawing.Point(4, 87)
        Me.LabelControl67.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl67.Name = "LabelControl67"
        Me.LabelControl67.Size = New System.Drawing.Size(49, 16)
        Me.LabelControl67.TabIndex = 62
        Me.LabelControl67.Text = "Position:"
        '
        'Confirmed_Position
        '
        Me.Confirmed_Position.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Confirmed_Position.Location = New System.Drawing.Point(72, 84)
        Me.Confirmed_Position.Margin = New System.Windows.Forms.Padding(4)
        Me.Confirmed_Position.Name = "Confirmed_Position"
        Me.Confirmed_Position.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Confirmed_Position.Properties.Appearance.Options.UseFont = True
        Me.Confirmed_Position.Size = New System.Drawing.Size(660, 22)
        Me.Confirmed_Position.TabIndex = 5
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupControl3.AppearanceCaption.Options.UseFont = True
        Me.GroupControl3.Controls.Add(Me.DescriptionOfWork)
        Me.GroupControl3.Controls.Add(Me.LabelControl26)
        Me.GroupControl3.Controls.Add(Me.LabelControl27)
        Me.GroupControl3.Controls.Add(Me.InstallationAddress)
        Me.GroupControl3.Controls.Add(Me.InstallationPostCode)
        Me.GroupControl3.Controls.Add(Me.LabelControl25)
        Me.GroupControl3.Controls.Add(Me.RadioGroupEarthingArrangments)
        Me.GroupControl3.Controls.Add(Me.LabelControlClient)
        Me.GroupControl3.Location = New System.Drawing.Point(6, 151)
        Me.GroupControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(789, 240)
        Me.GroupControl3.TabIndex = 5
        Me.GroupControl3.Text = "PART2: DETAILS OF THE EMERGENCY LIGHTING INSTALLATION"
        '
        'EmergencyLightingDeviations1
        '
        Me.EmergencyLightingDeviations1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmergencyLightingDeviations1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.EmergencyLightingDeviations1.Location = New System.Drawing.Point(2, 23)
        Me.EmergencyLightingDeviations1.Margin = New System.Windows.Forms.Padding(4)
        Me.EmergencyLightingDeviations1.Name = "EmergencyLightingDeviations1"
        Me.EmergencyLightingDeviations1.Size = New System.Drawing.Size(786, 384)
        Me.EmergencyLightingDeviations1.TabIndex = 0
        '
        'EmergencyLighting_Page1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.Inspector_2_Sing)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControlClient)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "EmergencyLighting_Page1"
        Me.Size = New System.Drawing.Size(799, 1657)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        CType(Me.RadioGroupEarthingArrangments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.ClientPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DescriptionOfWork.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InstallationAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Inspection_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Post_Code.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_for_and_behalf_of.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Use_Reviewed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Position.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Confirmed_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Confirmed_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Confirmed_date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Confirmed_date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Confirmed_Position.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControlClient As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RadioGroupEarthingArrangments As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents DescriptionOfWork As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl27 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents InstallationPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl25 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents InstallationAddress As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents ClientPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl24 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ClientAddress As DevExpress.XtraEditors.MemoEdit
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
    Friend WithEvents SimpleButton_Confirmed As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Confirmed_Position As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl67 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl66 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl70 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Confirmed_date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Confirmed_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Inspector_Position As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Confirmed_Name As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl68 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl71 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl72 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl73 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton_Inspector As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl74 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl69 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Inspector_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Inspector_Name As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Inspector_Post_Code As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl76 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_Address As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl75 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl64 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_for_and_behalf_of As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Use_Reviewed As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Inspection_Reg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl65 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit1 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents EmergencyLightingDeviations1 As EmergencyLightingDeviations

End Class
