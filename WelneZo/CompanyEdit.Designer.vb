<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompanyEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim Label3 As System.Windows.Forms.Label
        Dim DescriptionLabel As System.Windows.Forms.Label
        Dim ContactNameLabel As System.Windows.Forms.Label
        Dim TelLabel As System.Windows.Forms.Label
        Dim MobileLabel As System.Windows.Forms.Label
        Dim FaxLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim WebsiteLabel As System.Windows.Forms.Label
        Dim Address1Label As System.Windows.Forms.Label
        Dim Address2Label As System.Windows.Forms.Label
        Dim Address3Label As System.Windows.Forms.Label
        Dim CityLabel As System.Windows.Forms.Label
        Dim CountyLabel As System.Windows.Forms.Label
        Dim PostCodeLabel As System.Windows.Forms.Label
        Dim NotesLabel As System.Windows.Forms.Label
        Dim IsCalibrationLabel As System.Windows.Forms.Label
        Dim IsDesignLabel As System.Windows.Forms.Label
        Dim IsConstructionLabel As System.Windows.Forms.Label
        Dim IsTestInspectionLabel As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DataSetUKForms = New WelneZo.DataSetUKForms()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CompanyTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.TableAdapterManager = New WelneZo.DataSetUKFormsTableAdapters.TableAdapterManager()
        Me.DescriptionTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ContactNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TelTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MobileTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FaxTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.EmailTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.WebsiteTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Address2TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Address3TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CityTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CountyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PostCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsCalibrationCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsDesignCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsConstructionCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsTestInspectionCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Address1TextEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.NotesTextEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextEditRegistrationNo = New DevExpress.XtraEditors.TextEdit()
        Label3 = New System.Windows.Forms.Label()
        DescriptionLabel = New System.Windows.Forms.Label()
        ContactNameLabel = New System.Windows.Forms.Label()
        TelLabel = New System.Windows.Forms.Label()
        MobileLabel = New System.Windows.Forms.Label()
        FaxLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        WebsiteLabel = New System.Windows.Forms.Label()
        Address1Label = New System.Windows.Forms.Label()
        Address2Label = New System.Windows.Forms.Label()
        Address3Label = New System.Windows.Forms.Label()
        CityLabel = New System.Windows.Forms.Label()
        CountyLabel = New System.Windows.Forms.Label()
        PostCodeLabel = New System.Windows.Forms.Label()
        NotesLabel = New System.Windows.Forms.Label()
        IsCalibrationLabel = New System.Windows.Forms.Label()
        IsDesignLabel = New System.Windows.Forms.Label()
        IsConstructionLabel = New System.Windows.Forms.Label()
        IsTestInspectionLabel = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DescriptionTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TelTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MobileTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebsiteTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address2TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address3TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CityTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CountyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsCalibrationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsDesignCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsConstructionCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsTestInspectionCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextEditRegistrationNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label3.Location = New System.Drawing.Point(-39, 529)
        Label3.Name = "Label1"
        Label3.Size = New System.Drawing.Size(574, 2)
        Label3.TabIndex = 36
        Label3.Text = "      "
        '
        'DescriptionLabel
        '
        DescriptionLabel.AutoSize = True
        DescriptionLabel.Location = New System.Drawing.Point(34, 9)
        DescriptionLabel.Name = "DescriptionLabel"
        DescriptionLabel.Size = New System.Drawing.Size(70, 15)
        DescriptionLabel.TabIndex = 39
        DescriptionLabel.Text = "Description:"
        '
        'ContactNameLabel
        '
        ContactNameLabel.AutoSize = True
        ContactNameLabel.Location = New System.Drawing.Point(34, 62)
        ContactNameLabel.Name = "ContactNameLabel"
        ContactNameLabel.Size = New System.Drawing.Size(87, 15)
        ContactNameLabel.TabIndex = 41
        ContactNameLabel.Text = "Contact Name:"
        '
        'TelLabel
        '
        TelLabel.AutoSize = True
        TelLabel.Location = New System.Drawing.Point(34, 88)
        TelLabel.Name = "TelLabel"
        TelLabel.Size = New System.Drawing.Size(25, 15)
        TelLabel.TabIndex = 43
        TelLabel.Text = "Tel:"
        '
        'MobileLabel
        '
        MobileLabel.AutoSize = True
        MobileLabel.Location = New System.Drawing.Point(34, 114)
        MobileLabel.Name = "MobileLabel"
        MobileLabel.Size = New System.Drawing.Size(47, 15)
        MobileLabel.TabIndex = 45
        MobileLabel.Text = "Mobile:"
        '
        'FaxLabel
        '
        FaxLabel.AutoSize = True
        FaxLabel.Location = New System.Drawing.Point(34, 140)
        FaxLabel.Name = "FaxLabel"
        FaxLabel.Size = New System.Drawing.Size(27, 15)
        FaxLabel.TabIndex = 47
        FaxLabel.Text = "Fax:"
        '
        'EmailLabel
        '
        EmailLabel.AutoSize = True
        EmailLabel.Location = New System.Drawing.Point(34, 166)
        EmailLabel.Name = "EmailLabel"
        EmailLabel.Size = New System.Drawing.Size(39, 15)
        EmailLabel.TabIndex = 49
        EmailLabel.Text = "Email:"
        '
        'WebsiteLabel
        '
        WebsiteLabel.AutoSize = True
        WebsiteLabel.Location = New System.Drawing.Point(34, 192)
        WebsiteLabel.Name = "WebsiteLabel"
        WebsiteLabel.Size = New System.Drawing.Size(52, 15)
        WebsiteLabel.TabIndex = 51
        WebsiteLabel.Text = "Website:"
        '
        'Address1Label
        '
        Address1Label.AutoSize = True
        Address1Label.Location = New System.Drawing.Point(34, 218)
        Address1Label.Name = "Address1Label"
        Address1Label.Size = New System.Drawing.Size(52, 15)
        Address1Label.TabIndex = 53
        Address1Label.Text = "Address:"
        '
        'Address2Label
        '
        Address2Label.AutoSize = True
        Address2Label.Location = New System.Drawing.Point(34, 244)
        Address2Label.Name = "Address2Label"
        Address2Label.Size = New System.Drawing.Size(58, 15)
        Address2Label.TabIndex = 55
        Address2Label.Text = "Address2:"
        Address2Label.Visible = False
        '
        'Address3Label
        '
        Address3Label.AutoSize = True
        Address3Label.Location = New System.Drawing.Point(34, 270)
        Address3Label.Name = "Address3Label"
        Address3Label.Size = New System.Drawing.Size(58, 15)
        Address3Label.TabIndex = 57
        Address3Label.Text = "Address3:"
        Address3Label.Visible = False
        '
        'CityLabel
        '
        CityLabel.AutoSize = True
        CityLabel.Location = New System.Drawing.Point(34, 296)
        CityLabel.Name = "CityLabel"
        CityLabel.Size = New System.Drawing.Size(31, 15)
        CityLabel.TabIndex = 59
        CityLabel.Text = "City:"
        '
        'CountyLabel
        '
        CountyLabel.AutoSize = True
        CountyLabel.Location = New System.Drawing.Point(34, 322)
        CountyLabel.Name = "CountyLabel"
        CountyLabel.Size = New System.Drawing.Size(49, 15)
        CountyLabel.TabIndex = 61
        CountyLabel.Text = "County:"
        '
        'PostCodeLabel
        '
        PostCodeLabel.AutoSize = True
        PostCodeLabel.Location = New System.Drawing.Point(34, 348)
        PostCodeLabel.Name = "PostCodeLabel"
        PostCodeLabel.Size = New System.Drawing.Size(64, 15)
        PostCodeLabel.TabIndex = 63
        PostCodeLabel.Text = "Post Code:"
        '
        'NotesLabel
        '
        NotesLabel.AutoSize = True
        NotesLabel.Location = New System.Drawing.Point(34, 374)
        NotesLabel.Name = "NotesLabel"
        NotesLabel.Size = New System.Drawing.Size(41, 15)
        NotesLabel.TabIndex = 65
        NotesLabel.Text = "Notes:"
        '
        'IsCalibrationLabel
        '
        IsCalibrationLabel.AutoSize = True
        IsCalibrationLabel.Location = New System.Drawing.Point(6, 66)
        IsCalibrationLabel.Name = "IsCalibrationLabel"
        IsCalibrationLabel.Size = New System.Drawing.Size(127, 15)
        IsCalibrationLabel.TabIndex = 67
        IsCalibrationLabel.Text = "Instrument calibration:"
        '
        'IsDesignLabel
        '
        IsDesignLabel.AutoSize = True
        IsDesignLabel.Location = New System.Drawing.Point(6, 25)
        IsDesignLabel.Name = "IsDesignLabel"
        IsDesignLabel.Size = New System.Drawing.Size(46, 15)
        IsDesignLabel.TabIndex = 69
        IsDesignLabel.Text = "Design:"
        '
        'IsConstructionLabel
        '
        IsConstructionLabel.AutoSize = True
        IsConstructionLabel.Location = New System.Drawing.Point(135, 25)
        IsConstructionLabel.Name = "IsConstructionLabel"
        IsConstructionLabel.Size = New System.Drawing.Size(79, 15)
        IsConstructionLabel.TabIndex = 71
        IsConstructionLabel.Text = "Construction:"
        '
        'IsTestInspectionLabel
        '
        IsTestInspectionLabel.AutoSize = True
        IsTestInspectionLabel.Location = New System.Drawing.Point(293, 24)
        IsTestInspectionLabel.Name = "IsTestInspectionLabel"
        IsTestInspectionLabel.Size = New System.Drawing.Size(91, 15)
        IsTestInspectionLabel.TabIndex = 73
        IsTestInspectionLabel.Text = "Test/Inspection:"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(34, 35)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(95, 15)
        Label2.TabIndex = 76
        Label2.Text = "Registration No.:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(176, 535)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 100
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'DataSetUKForms
        '
        Me.DataSetUKForms.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKForms
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.AddressesTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CertificateNumberingTableAdapter = Nothing
        Me.TableAdapterManager.Certificates_EngineersTableAdapter = Nothing
        Me.TableAdapterManager.CertificatesTableAdapter = Nothing
        Me.TableAdapterManager.ClientTableAdapter = Nothing
        Me.TableAdapterManager.Company_InstrumentTableAdapter = Nothing
        Me.TableAdapterManager.CompanyTableAdapter = Me.CompanyTableAdapter
        Me.TableAdapterManager.Engineer_InstrumentTableAdapter = Nothing
        Me.TableAdapterManager.EngineersTableAdapter = Nothing
        Me.TableAdapterManager.InstrumentTableAdapter = Nothing
        Me.TableAdapterManager.ObservationTemplatesTableAdapter = Nothing
        Me.TableAdapterManager.RevisionsTableAdapter = Nothing
        Me.TableAdapterManager.SettingsTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = WelneZo.DataSetUKFormsTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VersionTableAdapter = Nothing
        '
        'DescriptionTextEdit
        '
        Me.DescriptionTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Description", True))
        Me.DescriptionTextEdit.Location = New System.Drawing.Point(134, 6)
        Me.DescriptionTextEdit.Name = "DescriptionTextEdit"
        Me.DescriptionTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.DescriptionTextEdit.TabIndex = 1
        '
        'ContactNameTextEdit
        '
        Me.ContactNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "ContactName", True))
        Me.ContactNameTextEdit.Location = New System.Drawing.Point(134, 59)
        Me.ContactNameTextEdit.Name = "ContactNameTextEdit"
        Me.ContactNameTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.ContactNameTextEdit.TabIndex = 42
        '
        'TelTextEdit
        '
        Me.TelTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Tel", True))
        Me.TelTextEdit.Location = New System.Drawing.Point(134, 85)
        Me.TelTextEdit.Name = "TelTextEdit"
        Me.TelTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.TelTextEdit.TabIndex = 44
        '
        'MobileTextEdit
        '
        Me.MobileTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Mobile", True))
        Me.MobileTextEdit.Location = New System.Drawing.Point(134, 111)
        Me.MobileTextEdit.Name = "MobileTextEdit"
        Me.MobileTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.MobileTextEdit.TabIndex = 46
        '
        'FaxTextEdit
        '
        Me.FaxTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Fax", True))
        Me.FaxTextEdit.Location = New System.Drawing.Point(134, 137)
        Me.FaxTextEdit.Name = "FaxTextEdit"
        Me.FaxTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.FaxTextEdit.TabIndex = 48
        '
        'EmailTextEdit
        '
        Me.EmailTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Email", True))
        Me.EmailTextEdit.Location = New System.Drawing.Point(134, 163)
        Me.EmailTextEdit.Name = "EmailTextEdit"
        Me.EmailTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.EmailTextEdit.TabIndex = 50
        '
        'WebsiteTextEdit
        '
        Me.WebsiteTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Website", True))
        Me.WebsiteTextEdit.Location = New System.Drawing.Point(134, 189)
        Me.WebsiteTextEdit.Name = "WebsiteTextEdit"
        Me.WebsiteTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.WebsiteTextEdit.TabIndex = 52
        '
        'Address2TextEdit
        '
        Me.Address2TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Address2", True))
        Me.Address2TextEdit.Location = New System.Drawing.Point(134, 241)
        Me.Address2TextEdit.Name = "Address2TextEdit"
        Me.Address2TextEdit.Size = New System.Drawing.Size(326, 20)
        Me.Address2TextEdit.TabIndex = 56
        Me.Address2TextEdit.Visible = False
        '
        'Address3TextEdit
        '
        Me.Address3TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Address3", True))
        Me.Address3TextEdit.Location = New System.Drawing.Point(134, 267)
        Me.Address3TextEdit.Name = "Address3TextEdit"
        Me.Address3TextEdit.Size = New System.Drawing.Size(326, 20)
        Me.Address3TextEdit.TabIndex = 58
        Me.Address3TextEdit.Visible = False
        '
        'CityTextEdit
        '
        Me.CityTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "City", True))
        Me.CityTextEdit.Location = New System.Drawing.Point(134, 293)
        Me.CityTextEdit.Name = "CityTextEdit"
        Me.CityTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.CityTextEdit.TabIndex = 60
        '
        'CountyTextEdit
        '
        Me.CountyTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "County", True))
        Me.CountyTextEdit.Location = New System.Drawing.Point(134, 319)
        Me.CountyTextEdit.Name = "CountyTextEdit"
        Me.CountyTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.CountyTextEdit.TabIndex = 62
        '
        'PostCodeTextEdit
        '
        Me.PostCodeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "PostCode", True))
        Me.PostCodeTextEdit.Location = New System.Drawing.Point(134, 345)
        Me.PostCodeTextEdit.Name = "PostCodeTextEdit"
        Me.PostCodeTextEdit.Size = New System.Drawing.Size(326, 20)
        Me.PostCodeTextEdit.TabIndex = 64
        '
        'IsCalibrationCheckEdit
        '
        Me.IsCalibrationCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "IsCalibration", True))
        Me.IsCalibrationCheckEdit.Location = New System.Drawing.Point(139, 64)
        Me.IsCalibrationCheckEdit.Name = "IsCalibrationCheckEdit"
        Me.IsCalibrationCheckEdit.Properties.Caption = ""
        Me.IsCalibrationCheckEdit.Size = New System.Drawing.Size(23, 20)
        Me.IsCalibrationCheckEdit.TabIndex = 4
        '
        'IsDesignCheckEdit
        '
        Me.IsDesignCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "IsDesign", True))
        Me.IsDesignCheckEdit.Location = New System.Drawing.Point(58, 23)
        Me.IsDesignCheckEdit.Name = "IsDesignCheckEdit"
        Me.IsDesignCheckEdit.Properties.Caption = ""
        Me.IsDesignCheckEdit.Size = New System.Drawing.Size(29, 20)
        Me.IsDesignCheckEdit.TabIndex = 1
        '
        'IsConstructionCheckEdit
        '
        Me.IsConstructionCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "IsConstruction", True))
        Me.IsConstructionCheckEdit.Location = New System.Drawing.Point(220, 22)
        Me.IsConstructionCheckEdit.Name = "IsConstructionCheckEdit"
        Me.IsConstructionCheckEdit.Properties.Caption = ""
        Me.IsConstructionCheckEdit.Size = New System.Drawing.Size(29, 20)
        Me.IsConstructionCheckEdit.TabIndex = 2
        '
        'IsTestInspectionCheckEdit
        '
        Me.IsTestInspectionCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "IsTestInspection", True))
        Me.IsTestInspectionCheckEdit.Location = New System.Drawing.Point(390, 22)
        Me.IsTestInspectionCheckEdit.Name = "IsTestInspectionCheckEdit"
        Me.IsTestInspectionCheckEdit.Properties.Caption = ""
        Me.IsTestInspectionCheckEdit.Size = New System.Drawing.Size(24, 20)
        Me.IsTestInspectionCheckEdit.TabIndex = 3
        '
        'Address1TextEdit
        '
        Me.Address1TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Address1", True))
        Me.Address1TextEdit.Location = New System.Drawing.Point(134, 215)
        Me.Address1TextEdit.Name = "Address1TextEdit"
        Me.Address1TextEdit.Size = New System.Drawing.Size(326, 72)
        Me.Address1TextEdit.TabIndex = 54
        '
        'NotesTextEdit
        '
        Me.NotesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "Notes", True))
        Me.NotesTextEdit.Location = New System.Drawing.Point(134, 371)
        Me.NotesTextEdit.Name = "NotesTextEdit"
        Me.NotesTextEdit.Size = New System.Drawing.Size(326, 55)
        Me.NotesTextEdit.TabIndex = 66
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(IsDesignLabel)
        Me.GroupBox1.Controls.Add(Me.IsTestInspectionCheckEdit)
        Me.GroupBox1.Controls.Add(IsTestInspectionLabel)
        Me.GroupBox1.Controls.Add(Me.IsConstructionCheckEdit)
        Me.GroupBox1.Controls.Add(IsConstructionLabel)
        Me.GroupBox1.Controls.Add(Me.IsDesignCheckEdit)
        Me.GroupBox1.Controls.Add(Me.IsCalibrationCheckEdit)
        Me.GroupBox1.Controls.Add(IsCalibrationLabel)
        Me.GroupBox1.Location = New System.Drawing.Point(37, 434)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(423, 90)
        Me.GroupBox1.TabIndex = 75
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Company activities"
        '
        'TextEditRegistrationNo
        '
        Me.TextEditRegistrationNo.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CompanyBindingSource, "RegNo", True))
        Me.TextEditRegistrationNo.Location = New System.Drawing.Point(134, 32)
        Me.TextEditRegistrationNo.Name = "TextEditRegistrationNo"
        Me.TextEditRegistrationNo.Size = New System.Drawing.Size(326, 20)
        Me.TextEditRegistrationNo.TabIndex = 2
        '
        'CompanyEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(496, 573)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.TextEditRegistrationNo)
        Me.Controls.Add(DescriptionLabel)
        Me.Controls.Add(Me.DescriptionTextEdit)
        Me.Controls.Add(ContactNameLabel)
        Me.Controls.Add(Me.ContactNameTextEdit)
        Me.Controls.Add(TelLabel)
        Me.Controls.Add(Me.TelTextEdit)
        Me.Controls.Add(MobileLabel)
        Me.Controls.Add(Me.MobileTextEdit)
        Me.Controls.Add(FaxLabel)
        Me.Controls.Add(Me.FaxTextEdit)
        Me.Controls.Add(EmailLabel)
        Me.Controls.Add(Me.EmailTextEdit)
        Me.Controls.Add(WebsiteLabel)
        Me.Controls.Add(Me.WebsiteTextEdit)
        Me.Controls.Add(Address1Label)
        Me.Controls.Add(Address2Label)
        Me.Controls.Add(Me.Address2TextEdit)
        Me.Controls.Add(Address3Label)
        Me.Controls.Add(Me.Address3TextEdit)
        Me.Controls.Add(CityLabel)
        Me.Controls.Add(Me.CityTextEdit)
        Me.Controls.Add(CountyLabel)
        Me.Controls.Add(Me.CountyTextEdit)
        Me.Controls.Add(PostCodeLabel)
        Me.Controls.Add(Me.PostCodeTextEdit)
        Me.Controls.Add(NotesLabel)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Address1TextEdit)
        Me.Controls.Add(Me.NotesTextEdit)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CompanyEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Edit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DescriptionTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TelTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MobileTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebsiteTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address2TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address3TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CityTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CountyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsCalibrationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsDesignCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsConstructionCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsTestInspectionCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextEditRegistrationNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DataSetUKForms As WelneZo.DataSetUKForms
    Friend WithEvents CompanyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CompanyTableAdapter As WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter
    Friend WithEvents TableAdapterManager As WelneZo.DataSetUKFormsTableAdapters.TableAdapterManager
    Friend WithEvents DescriptionTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ContactNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TelTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MobileTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FaxTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmailTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents WebsiteTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address2TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address3TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CityTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CountyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PostCodeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsCalibrationCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsDesignCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsConstructionCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsTestInspectionCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Address1TextEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents NotesTextEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextEditRegistrationNo As DevExpress.XtraEditors.TextEdit
End Class
