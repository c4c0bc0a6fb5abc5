<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EngineerEdit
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
        Dim AddressLine1Label As System.Windows.Forms.Label
        Dim AddressLine2Label As System.Windows.Forms.Label
        Dim AddressLine3Label As System.Windows.Forms.Label
        Dim CityLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim HomeTelLabel As System.Windows.Forms.Label
        Dim JobTitleLabel As System.Windows.Forms.Label
        Dim MobileTelLabel As System.Windows.Forms.Label
        Dim PostCodeLabel As System.Windows.Forms.Label
        Dim QualificationLabel As System.Windows.Forms.Label
        Dim SignatureImageLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TitleTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Address2TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Address3TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CityTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PostCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.EmailTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TelTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MobileTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RegistrationNoTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsDesignerCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsConstructorCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsTestEngineerCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsQualifiedSupervisorsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.OrganisationTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Address1TextEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableAdapterManager = New WelneZo.DataSetUKFormsTableAdapters.TableAdapterManager()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.QualificationTextEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        AddressLine1Label = New System.Windows.Forms.Label()
        AddressLine2Label = New System.Windows.Forms.Label()
        AddressLine3Label = New System.Windows.Forms.Label()
        CityLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        HomeTelLabel = New System.Windows.Forms.Label()
        JobTitleLabel = New System.Windows.Forms.Label()
        MobileTelLabel = New System.Windows.Forms.Label()
        PostCodeLabel = New System.Windows.Forms.Label()
        QualificationLabel = New System.Windows.Forms.Label()
        SignatureImageLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TitleTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address2TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address3TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CityTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TelTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MobileTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegistrationNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsDesignerCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsConstructorCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsTestEngineerCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsQualifiedSupervisorsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrganisationTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QualificationTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AddressLine1Label
        '
        AddressLine1Label.AutoSize = True
        AddressLine1Label.Location = New System.Drawing.Point(9, 89)
        AddressLine1Label.Name = "AddressLine1Label"
        AddressLine1Label.Size = New System.Drawing.Size(52, 15)
        AddressLine1Label.TabIndex = 2
        AddressLine1Label.Text = "Address:"
        '
        'AddressLine2Label
        '
        AddressLine2Label.AutoSize = True
        AddressLine2Label.Location = New System.Drawing.Point(9, 115)
        AddressLine2Label.Name = "AddressLine2Label"
        AddressLine2Label.Size = New System.Drawing.Size(83, 15)
        AddressLine2Label.TabIndex = 4
        AddressLine2Label.Text = "Address Line2:"
        AddressLine2Label.Visible = False
        '
        'AddressLine3Label
        '
        AddressLine3Label.AutoSize = True
        AddressLine3Label.Location = New System.Drawing.Point(9, 141)
        AddressLine3Label.Name = "AddressLine3Label"
        AddressLine3Label.Size = New System.Drawing.Size(83, 15)
        AddressLine3Label.TabIndex = 6
        AddressLine3Label.Text = "Address Line3:"
        AddressLine3Label.Visible = False
        '
        'CityLabel
        '
        CityLabel.AutoSize = True
        CityLabel.Location = New System.Drawing.Point(9, 167)
        CityLabel.Name = "CityLabel"
        CityLabel.Size = New System.Drawing.Size(31, 15)
        CityLabel.TabIndex = 8
        CityLabel.Text = "City:"
        '
        'EmailLabel
        '
        EmailLabel.AutoSize = True
        EmailLabel.Location = New System.Drawing.Point(9, 219)
        EmailLabel.Name = "EmailLabel"
        EmailLabel.Size = New System.Drawing.Size(39, 15)
        EmailLabel.TabIndex = 12
        EmailLabel.Text = "Email:"
        '
        'HomeTelLabel
        '
        HomeTelLabel.AutoSize = True
        HomeTelLabel.Location = New System.Drawing.Point(9, 245)
        HomeTelLabel.Name = "HomeTelLabel"
        HomeTelLabel.Size = New System.Drawing.Size(25, 15)
        HomeTelLabel.TabIndex = 14
        HomeTelLabel.Text = "Tel:"
        '
        'JobTitleLabel
        '
        JobTitleLabel.AutoSize = True
        JobTitleLabel.Location = New System.Drawing.Point(9, 62)
        JobTitleLabel.Name = "JobTitleLabel"
        JobTitleLabel.Size = New System.Drawing.Size(102, 15)
        JobTitleLabel.TabIndex = 16
        JobTitleLabel.Text = "Job Title/Position:"
        '
        'MobileTelLabel
        '
        MobileTelLabel.AutoSize = True
        MobileTelLabel.Location = New System.Drawing.Point(341, 245)
        MobileTelLabel.Name = "MobileTelLabel"
        MobileTelLabel.Size = New System.Drawing.Size(63, 15)
        MobileTelLabel.TabIndex = 18
        MobileTelLabel.Text = "Mobile tel:"
        '
        'PostCodeLabel
        '
        PostCodeLabel.AutoSize = True
        PostCodeLabel.Location = New System.Drawing.Point(9, 193)
        PostCodeLabel.Name = "PostCodeLabel"
        PostCodeLabel.Size = New System.Drawing.Size(64, 15)
        PostCodeLabel.TabIndex = 22
        PostCodeLabel.Text = "Post Code:"
        '
        'QualificationLabel
        '
        QualificationLabel.AutoSize = True
        QualificationLabel.Location = New System.Drawing.Point(297, 61)
        QualificationLabel.Name = "QualificationLabel"
        QualificationLabel.Size = New System.Drawing.Size(78, 15)
        QualificationLabel.TabIndex = 24
        QualificationLabel.Text = "Competance:"
        '
        'SignatureImageLabel
        '
        SignatureImageLabel.AutoSize = True
        SignatureImageLabel.Location = New System.Drawing.Point(8, 298)
        SignatureImageLabel.Name = "SignatureImageLabel"
        SignatureImageLabel.Size = New System.Drawing.Size(96, 15)
        SignatureImageLabel.TabIndex = 28
        SignatureImageLabel.Text = "Signature Image:"
        '
        'Label1
        '
        Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label1.Location = New System.Drawing.Point(5, 464)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(567, 2)
        Label1.TabIndex = 35
        Label1.Text = "      "
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(9, 271)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(93, 15)
        Label2.TabIndex = 41
        Label2.Text = "Registration no.:"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(9, 18)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(64, 15)
        Label3.TabIndex = 53
        Label3.Text = "Full Name:"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(234, 476)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 22)
        Me.OK_Button.TabIndex = 74
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(307, 476)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 22)
        Me.Cancel_Button.TabIndex = 75
        Me.Cancel_Button.Text = "Cancel"
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(589, 303)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(491, 298)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 23)
        Me.Button1.TabIndex = 68
        Me.Button1.Text = "Browse..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(490, 325)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(71, 23)
        Me.Button2.TabIndex = 69
        Me.Button2.Text = "Clear"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TitleTextEdit
        '
        Me.TitleTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Title", True))
        Me.TitleTextEdit.Location = New System.Drawing.Point(116, 59)
        Me.TitleTextEdit.Name = "TitleTextEdit"
        Me.TitleTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.TitleTextEdit.TabIndex = 56
        '
        'Address2TextEdit
        '
        Me.Address2TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Address2", True))
        Me.Address2TextEdit.Location = New System.Drawing.Point(116, 112)
        Me.Address2TextEdit.Name = "Address2TextEdit"
        Me.Address2TextEdit.Size = New System.Drawing.Size(150, 20)
        Me.Address2TextEdit.TabIndex = 59
        Me.Address2TextEdit.Visible = False
        '
        'Address3TextEdit
        '
        Me.Address3TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Address3", True))
        Me.Address3TextEdit.Location = New System.Drawing.Point(116, 138)
        Me.Address3TextEdit.Name = "Address3TextEdit"
        Me.Address3TextEdit.Size = New System.Drawing.Size(150, 20)
        Me.Address3TextEdit.TabIndex = 60
        Me.Address3TextEdit.Visible = False
        '
        'CityTextEdit
        '
        Me.CityTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "City", True))
        Me.CityTextEdit.Location = New System.Drawing.Point(116, 164)
        Me.CityTextEdit.Name = "CityTextEdit"
        Me.CityTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.CityTextEdit.TabIndex = 61
        '
        'PostCodeTextEdit
        '
        Me.PostCodeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "PostCode", True))
        Me.PostCodeTextEdit.Location = New System.Drawing.Point(116, 190)
        Me.PostCodeTextEdit.Name = "PostCodeTextEdit"
        Me.PostCodeTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.PostCodeTextEdit.TabIndex = 63
        '
        'EmailTextEdit
        '
        Me.EmailTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Email", True))
        Me.EmailTextEdit.Location = New System.Drawing.Point(116, 216)
        Me.EmailTextEdit.Name = "EmailTextEdit"
        Me.EmailTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.EmailTextEdit.TabIndex = 64
        '
        'TelTextEdit
        '
        Me.TelTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Tel", True))
        Me.TelTextEdit.Location = New System.Drawing.Point(116, 242)
        Me.TelTextEdit.Name = "TelTextEdit"
        Me.TelTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.TelTextEdit.TabIndex = 65
        '
        'MobileTextEdit
        '
        Me.MobileTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Mobile", True))
        Me.MobileTextEdit.Location = New System.Drawing.Point(412, 242)
        Me.MobileTextEdit.Name = "MobileTextEdit"
        Me.MobileTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.MobileTextEdit.TabIndex = 66
        '
        'RegistrationNoTextEdit
        '
        Me.RegistrationNoTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "RegistrationNo", True))
        Me.RegistrationNoTextEdit.Location = New System.Drawing.Point(116, 268)
        Me.RegistrationNoTextEdit.Name = "RegistrationNoTextEdit"
        Me.RegistrationNoTextEdit.Size = New System.Drawing.Size(150, 20)
        Me.RegistrationNoTextEdit.TabIndex = 67
        '
        'IsDesignerCheckEdit
        '
        Me.IsDesignerCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsDesigner", True))
        Me.IsDesignerCheckEdit.Location = New System.Drawing.Point(116, 363)
        Me.IsDesignerCheckEdit.Name = "IsDesignerCheckEdit"
        Me.IsDesignerCheckEdit.Properties.Caption = "Designers"
        Me.IsDesignerCheckEdit.Size = New System.Drawing.Size(75, 20)
        Me.IsDesignerCheckEdit.TabIndex = 70
        '
        'IsConstructorCheckEdit
        '
        Me.IsConstructorCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsConstructor", True))
        Me.IsConstructorCheckEdit.Location = New System.Drawing.Point(234, 363)
        Me.IsConstructorCheckEdit.Name = "IsConstructorCheckEdit"
        Me.IsConstructorCheckEdit.Properties.Caption = "Constructors"
        Me.IsConstructorCheckEdit.Size = New System.Drawing.Size(98, 20)
        Me.IsConstructorCheckEdit.TabIndex = 71
        '
        'IsTestEngineerCheckEdit
        '
        Me.IsTestEngineerCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsTestEngineer", True))
        Me.IsTestEngineerCheckEdit.Location = New System.Drawing.Point(374, 363)
        Me.IsTestEngineerCheckEdit.Name = "IsTestEngineerCheckEdit"
        Me.IsTestEngineerCheckEdit.Properties.Caption = "Test engineers"
        Me.IsTestEngineerCheckEdit.Size = New System.Drawing.Size(110, 20)
        Me.IsTestEngineerCheckEdit.TabIndex = 72
        '
        'IsQualifiedSupervisorsCheckEdit
        '
        Me.IsQualifiedSupervisorsCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsQualifiedSupervisors", True))
        Me.IsQualifiedSupervisorsCheckEdit.Location = New System.Drawing.Point(116, 396)
        Me.IsQualifiedSupervisorsCheckEdit.Name = "IsQualifiedSupervisorsCheckEdit"
        Me.IsQualifiedSupervisorsCheckEdit.Properties.Caption = "Qualified supervisors"
        Me.IsQualifiedSupervisorsCheckEdit.Size = New System.Drawing.Size(128, 20)
        Me.IsQualifiedSupervisorsCheckEdit.TabIndex = 73
        '
        'OrganisationTextEdit
        '
        Me.OrganisationTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "FullName", True))
        Me.OrganisationTextEdit.Location = New System.Drawing.Point(116, 15)
        Me.OrganisationTextEdit.Name = "OrganisationTextEdit"
        Me.OrganisationTextEdit.Size = New System.Drawing.Size(446, 20)
        Me.OrganisationTextEdit.TabIndex = 1
        '
        'Address1TextEdit
        '
        Me.Address1TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Address1", True))
        Me.Address1TextEdit.Location = New System.Drawing.Point(116, 86)
        Me.Address1TextEdit.Name = "Address1TextEdit"
        Me.Address1TextEdit.Size = New System.Drawing.Size(446, 72)
        Me.Address1TextEdit.TabIndex = 58
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(116, 298)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(368, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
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
        Me.TableAdapterManager.CompanyTableAdapter = Nothing
        Me.TableAdapterManager.Connection = Nothing
        Me.TableAdapterManager.Engineer_InstrumentTableAdapter = Nothing
        Me.TableAdapterManager.EngineersTableAdapter = Nothing
        Me.TableAdapterManager.InstrumentTableAdapter = Nothing
        Me.TableAdapterManager.ObservationTemplatesTableAdapter = Nothing
        Me.TableAdapterManager.RevisionsTableAdapter = Nothing
        Me.TableAdapterManager.SettingsTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = WelneZo.DataSetUKFormsTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VersionTableAdapter = Nothing
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(104, 426)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(380, 23)
        Me.Button3.TabIndex = 76
        Me.Button3.Text = "Set default test instruments..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'QualificationTextEdit
        '
        Me.QualificationTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Qualification", True))
        Me.QualificationTextEdit.Location = New System.Drawing.Point(381, 59)
        Me.QualificationTextEdit.Name = "QualificationTextEdit"
        Me.QualificationTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.QualificationTextEdit.Properties.Items.AddRange(New Object() {"Electrical designer", "Electrical tester", "Electrical installer", "Electrical improver", "Apprentice"})
        Me.QualificationTextEdit.Size = New System.Drawing.Size(181, 20)
        Me.QualificationTextEdit.TabIndex = 57
        '
        'EngineerEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(578, 508)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.OrganisationTextEdit)
        Me.Controls.Add(Me.IsQualifiedSupervisorsCheckEdit)
        Me.Controls.Add(Me.IsTestEngineerCheckEdit)
        Me.Controls.Add(Me.IsConstructorCheckEdit)
        Me.Controls.Add(Me.IsDesignerCheckEdit)
        Me.Controls.Add(Me.RegistrationNoTextEdit)
        Me.Controls.Add(Me.MobileTextEdit)
        Me.Controls.Add(Me.TelTextEdit)
        Me.Controls.Add(Me.EmailTextEdit)
        Me.Controls.Add(Me.PostCodeTextEdit)
        Me.Controls.Add(Me.CityTextEdit)
        Me.Controls.Add(Me.Address3TextEdit)
        Me.Controls.Add(Me.Address2TextEdit)
        Me.Controls.Add(Me.TitleTextEdit)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(CityLabel)
        Me.Controls.Add(EmailLabel)
        Me.Controls.Add(HomeTelLabel)
        Me.Controls.Add(MobileTelLabel)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Address1TextEdit)
        Me.Controls.Add(Me.QualificationTextEdit)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(AddressLine1Label)
        Me.Controls.Add(AddressLine2Label)
        Me.Controls.Add(AddressLine3Label)
        Me.Controls.Add(JobTitleLabel)
        Me.Controls.Add(PostCodeLabel)
        Me.Controls.Add(SignatureImageLabel)
        Me.Controls.Add(QualificationLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EngineerEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Engineer Editor"
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TitleTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address2TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address3TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CityTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TelTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MobileTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegistrationNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsDesignerCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsConstructorCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsTestEngineerCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsQualifiedSupervisorsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrganisationTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QualificationTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents BindingSource As BindingSource
    Friend WithEvents TableAdapterManager As DataSetUKFormsTableAdapters.TableAdapterManager
    Friend WithEvents TitleTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address2TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address3TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CityTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PostCodeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmailTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TelTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MobileTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RegistrationNoTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsDesignerCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsConstructorCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsTestEngineerCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsQualifiedSupervisorsCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents OrganisationTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address1TextEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Button3 As Button
    Friend WithEvents QualificationTextEdit As DevExpress.XtraEditors.ComboBoxEdit
End Class
