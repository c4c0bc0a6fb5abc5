<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientEdit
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
        Dim Label2 As System.Windows.Forms.Label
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DataSetUKForms = New WelneZo.DataSetUKForms()
        Me.ClientBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClientTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.ClientTableAdapter()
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
        Me.NotesTextEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.Address1TextEdit = New DevExpress.XtraEditors.MemoEdit()
        Label2 = New System.Windows.Forms.Label()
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
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.NotesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label2.Location = New System.Drawing.Point(-39, 433)
        Label2.Name = "Label1"
        Label2.Size = New System.Drawing.Size(515, 2)
        Label2.TabIndex = 36
        Label2.Text = "      "
        '
        'DescriptionLabel
        '
        DescriptionLabel.AutoSize = True
        DescriptionLabel.Location = New System.Drawing.Point(12, 15)
        DescriptionLabel.Name = "DescriptionLabel"
        DescriptionLabel.Size = New System.Drawing.Size(70, 15)
        DescriptionLabel.TabIndex = 38
        DescriptionLabel.Text = "Description:"
        '
        'ContactNameLabel
        '
        ContactNameLabel.AutoSize = True
        ContactNameLabel.Location = New System.Drawing.Point(12, 49)
        ContactNameLabel.Name = "ContactNameLabel"
        ContactNameLabel.Size = New System.Drawing.Size(87, 15)
        ContactNameLabel.TabIndex = 40
        ContactNameLabel.Text = "Contact Name:"
        '
        'TelLabel
        '
        TelLabel.AutoSize = True
        TelLabel.Location = New System.Drawing.Point(12, 75)
        TelLabel.Name = "TelLabel"
        TelLabel.Size = New System.Drawing.Size(25, 15)
        TelLabel.TabIndex = 42
        TelLabel.Text = "Tel:"
        '
        'MobileLabel
        '
        MobileLabel.AutoSize = True
        MobileLabel.Location = New System.Drawing.Point(12, 101)
        MobileLabel.Name = "MobileLabel"
        MobileLabel.Size = New System.Drawing.Size(47, 15)
        MobileLabel.TabIndex = 44
        MobileLabel.Text = "Mobile:"
        '
        'FaxLabel
        '
        FaxLabel.AutoSize = True
        FaxLabel.Location = New System.Drawing.Point(12, 127)
        FaxLabel.Name = "FaxLabel"
        FaxLabel.Size = New System.Drawing.Size(27, 15)
        FaxLabel.TabIndex = 46
        FaxLabel.Text = "Fax:"
        '
        'EmailLabel
        '
        EmailLabel.AutoSize = True
        EmailLabel.Location = New System.Drawing.Point(12, 153)
        EmailLabel.Name = "EmailLabel"
        EmailLabel.Size = New System.Drawing.Size(39, 15)
        EmailLabel.TabIndex = 48
        EmailLabel.Text = "Email:"
        '
        'WebsiteLabel
        '
        WebsiteLabel.AutoSize = True
        WebsiteLabel.Location = New System.Drawing.Point(12, 179)
        WebsiteLabel.Name = "WebsiteLabel"
        WebsiteLabel.Size = New System.Drawing.Size(52, 15)
        WebsiteLabel.TabIndex = 50
        WebsiteLabel.Text = "Website:"
        '
        'Address1Label
        '
        Address1Label.AutoSize = True
        Address1Label.Location = New System.Drawing.Point(12, 205)
        Address1Label.Name = "Address1Label"
        Address1Label.Size = New System.Drawing.Size(52, 15)
        Address1Label.TabIndex = 52
        Address1Label.Text = "Address:"
        '
        'Address2Label
        '
        Address2Label.AutoSize = True
        Address2Label.Location = New System.Drawing.Point(12, 231)
        Address2Label.Name = "Address2Label"
        Address2Label.Size = New System.Drawing.Size(58, 15)
        Address2Label.TabIndex = 54
        Address2Label.Text = "Address2:"
        Address2Label.Visible = False
        '
        'Address3Label
        '
        Address3Label.AutoSize = True
        Address3Label.Location = New System.Drawing.Point(12, 257)
        Address3Label.Name = "Address3Label"
        Address3Label.Size = New System.Drawing.Size(58, 15)
        Address3Label.TabIndex = 56
        Address3Label.Text = "Address3:"
        Address3Label.Visible = False
        '
        'CityLabel
        '
        CityLabel.AutoSize = True
        CityLabel.Location = New System.Drawing.Point(12, 283)
        CityLabel.Name = "CityLabel"
        CityLabel.Size = New System.Drawing.Size(31, 15)
        CityLabel.TabIndex = 58
        CityLabel.Text = "City:"
        '
        'CountyLabel
        '
        CountyLabel.AutoSize = True
        CountyLabel.Location = New System.Drawing.Point(12, 309)
        CountyLabel.Name = "CountyLabel"
        CountyLabel.Size = New System.Drawing.Size(49, 15)
        CountyLabel.TabIndex = 60
        CountyLabel.Text = "County:"
        '
        'PostCodeLabel
        '
        PostCodeLabel.AutoSize = True
        PostCodeLabel.Location = New System.Drawing.Point(12, 335)
        PostCodeLabel.Name = "PostCodeLabel"
        PostCodeLabel.Size = New System.Drawing.Size(64, 15)
        PostCodeLabel.TabIndex = 62
        PostCodeLabel.Text = "Post Code:"
        '
        'NotesLabel
        '
        NotesLabel.AutoSize = True
        NotesLabel.Location = New System.Drawing.Point(12, 361)
        NotesLabel.Name = "NotesLabel"
        NotesLabel.Size = New System.Drawing.Size(41, 15)
        NotesLabel.TabIndex = 64
        NotesLabel.Text = "Notes:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(146, 445)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'ClientBindingSource
        '
        Me.ClientBindingSource.DataMember = "Client"
        Me.ClientBindingSource.DataSource = Me.DataSetUKForms
        '
        'ClientTableAdapter
        '
        Me.ClientTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.AddressesTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CertificateNumberingTableAdapter = Nothing
        Me.TableAdapterManager.Certificates_EngineersTableAdapter = Nothing
        Me.TableAdapterManager.CertificatesTableAdapter = Nothing
        Me.TableAdapterManager.ClientTableAdapter = Me.ClientTableAdapter
        Me.TableAdapterManager.Company_InstrumentTableAdapter = Nothing
        Me.TableAdapterManager.CompanyTableAdapter = Nothing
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
        Me.DescriptionTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Description", True))
        Me.DescriptionTextEdit.Location = New System.Drawing.Point(118, 13)
        Me.DescriptionTextEdit.Name = "DescriptionTextEdit"
        Me.DescriptionTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.DescriptionTextEdit.TabIndex = 39
        '
        'ContactNameTextEdit
        '
        Me.ContactNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "ContactName", True))
        Me.ContactNameTextEdit.Location = New System.Drawing.Point(118, 47)
        Me.ContactNameTextEdit.Name = "ContactNameTextEdit"
        Me.ContactNameTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.ContactNameTextEdit.TabIndex = 41
        '
        'TelTextEdit
        '
        Me.TelTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Tel", True))
        Me.TelTextEdit.Location = New System.Drawing.Point(118, 73)
        Me.TelTextEdit.Name = "TelTextEdit"
        Me.TelTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.TelTextEdit.TabIndex = 43
        '
        'MobileTextEdit
        '
        Me.MobileTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Mobile", True))
        Me.MobileTextEdit.Location = New System.Drawing.Point(118, 99)
        Me.MobileTextEdit.Name = "MobileTextEdit"
        Me.MobileTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.MobileTextEdit.TabIndex = 45
        '
        'FaxTextEdit
        '
        Me.FaxTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Fax", True))
        Me.FaxTextEdit.Location = New System.Drawing.Point(118, 125)
        Me.FaxTextEdit.Name = "FaxTextEdit"
        Me.FaxTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.FaxTextEdit.TabIndex = 47
        '
        'EmailTextEdit
        '
        Me.EmailTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Email", True))
        Me.EmailTextEdit.Location = New System.Drawing.Point(118, 151)
        Me.EmailTextEdit.Name = "EmailTextEdit"
        Me.EmailTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.EmailTextEdit.TabIndex = 49
        '
        'WebsiteTextEdit
        '
        Me.WebsiteTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Website", True))
        Me.WebsiteTextEdit.Location = New System.Drawing.Point(118, 177)
        Me.WebsiteTextEdit.Name = "WebsiteTextEdit"
        Me.WebsiteTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.WebsiteTextEdit.TabIndex = 51
        '
        'Address2TextEdit
        '
        Me.Address2TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Address2", True))
        Me.Address2TextEdit.Location = New System.Drawing.Point(118, 229)
        Me.Address2TextEdit.Name = "Address2TextEdit"
        Me.Address2TextEdit.Size = New System.Drawing.Size(305, 20)
        Me.Address2TextEdit.TabIndex = 55
        Me.Address2TextEdit.Visible = False
        '
        'Address3TextEdit
        '
        Me.Address3TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Address3", True))
        Me.Address3TextEdit.Location = New System.Drawing.Point(118, 255)
        Me.Address3TextEdit.Name = "Address3TextEdit"
        Me.Address3TextEdit.Size = New System.Drawing.Size(305, 20)
        Me.Address3TextEdit.TabIndex = 57
        Me.Address3TextEdit.Visible = False
        '
        'CityTextEdit
        '
        Me.CityTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "City", True))
        Me.CityTextEdit.Location = New System.Drawing.Point(118, 281)
        Me.CityTextEdit.Name = "CityTextEdit"
        Me.CityTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.CityTextEdit.TabIndex = 59
        '
        'CountyTextEdit
        '
        Me.CountyTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "County", True))
        Me.CountyTextEdit.Location = New System.Drawing.Point(118, 307)
        Me.CountyTextEdit.Name = "CountyTextEdit"
        Me.CountyTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.CountyTextEdit.TabIndex = 61
        '
        'PostCodeTextEdit
        '
        Me.PostCodeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "PostCode", True))
        Me.PostCodeTextEdit.Location = New System.Drawing.Point(118, 333)
        Me.PostCodeTextEdit.Name = "PostCodeTextEdit"
        Me.PostCodeTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.PostCodeTextEdit.TabIndex = 63
        '
        'NotesTextEdit
        '
        Me.NotesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Notes", True))
        Me.NotesTextEdit.Location = New System.Drawing.Point(118, 359)
        Me.NotesTextEdit.Name = "NotesTextEdit"
        Me.NotesTextEdit.Size = New System.Drawing.Size(305, 61)
        Me.NotesTextEdit.TabIndex = 65
        '
        'Address1TextEdit
        '
        Me.Address1TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientBindingSource, "Address1", True))
        Me.Address1TextEdit.Location = New System.Drawing.Point(118, 203)
        Me.Address1TextEdit.Name = "Address1TextEdit"
        Me.Address1TextEdit.Size = New System.Drawing.Size(305, 72)
        Me.Address1TextEdit.TabIndex = 53
        '
        'ClientEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(437, 483)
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
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.NotesTextEdit)
        Me.Controls.Add(Me.Address1TextEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Client Edit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.NotesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DataSetUKForms As WelneZo.DataSetUKForms
    Friend WithEvents ClientBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ClientTableAdapter As WelneZo.DataSetUKFormsTableAdapters.ClientTableAdapter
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
    Friend WithEvents NotesTextEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Address1TextEdit As DevExpress.XtraEditors.MemoEdit

End Class
