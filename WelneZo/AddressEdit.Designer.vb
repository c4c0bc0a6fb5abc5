<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddressEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim CompanyNameLabel As System.Windows.Forms.Label
        Dim Occupier As System.Windows.Forms.Label
        Dim TelLabel As System.Windows.Forms.Label
        Dim MobileLabel As System.Windows.Forms.Label
        Dim FaxLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim WebsiteLabel As System.Windows.Forms.Label
        Dim Address1Label As System.Windows.Forms.Label
        Dim Address2Label As System.Windows.Forms.Label
        Dim Address3Label As System.Windows.Forms.Label
        Dim CityLabel As System.Windows.Forms.Label
        Dim ContyLabel As System.Windows.Forms.Label
        Dim PostCodeLabel As System.Windows.Forms.Label
        Dim NotesLabel As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CompanyNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PersonToContactTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TelTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MobileTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FaxTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.EmailTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.WebsiteTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Address2TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Address3TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CityTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ContyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PostCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NotesTextEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.Address1TextEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.TextEditContactName = New DevExpress.XtraEditors.TextEdit()
        Me.Button1 = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        CompanyNameLabel = New System.Windows.Forms.Label()
        Occupier = New System.Windows.Forms.Label()
        TelLabel = New System.Windows.Forms.Label()
        MobileLabel = New System.Windows.Forms.Label()
        FaxLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        WebsiteLabel = New System.Windows.Forms.Label()
        Address1Label = New System.Windows.Forms.Label()
        Address2Label = New System.Windows.Forms.Label()
        Address3Label = New System.Windows.Forms.Label()
        CityLabel = New System.Windows.Forms.Label()
        ContyLabel = New System.Windows.Forms.Label()
        PostCodeLabel = New System.Windows.Forms.Label()
        NotesLabel = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.CompanyNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PersonToContactTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TelTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MobileTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebsiteTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address2TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address3TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CityTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditContactName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label1.Location = New System.Drawing.Point(-39, 452)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(588, 2)
        Label1.TabIndex = 36
        Label1.Text = "      "
        '
        'CompanyNameLabel
        '
        CompanyNameLabel.AutoSize = True
        CompanyNameLabel.Location = New System.Drawing.Point(22, 20)
        CompanyNameLabel.Name = "CompanyNameLabel"
        CompanyNameLabel.Size = New System.Drawing.Size(68, 15)
        CompanyNameLabel.TabIndex = 41
        CompanyNameLabel.Text = "Installation:"
        '
        'Occupier
        '
        Occupier.AutoSize = True
        Occupier.Location = New System.Drawing.Point(22, 46)
        Occupier.Name = "Occupier"
        Occupier.Size = New System.Drawing.Size(58, 15)
        Occupier.TabIndex = 43
        Occupier.Text = "Occupier:"
        '
        'TelLabel
        '
        TelLabel.AutoSize = True
        TelLabel.Location = New System.Drawing.Point(22, 98)
        TelLabel.Name = "TelLabel"
        TelLabel.Size = New System.Drawing.Size(25, 15)
        TelLabel.TabIndex = 45
        TelLabel.Text = "Tel:"
        '
        'MobileLabel
        '
        MobileLabel.AutoSize = True
        MobileLabel.Location = New System.Drawing.Point(22, 124)
        MobileLabel.Name = "MobileLabel"
        MobileLabel.Size = New System.Drawing.Size(47, 15)
        MobileLabel.TabIndex = 47
        MobileLabel.Text = "Mobile:"
        '
        'FaxLabel
        '
        FaxLabel.AutoSize = True
        FaxLabel.Location = New System.Drawing.Point(22, 150)
        FaxLabel.Name = "FaxLabel"
        FaxLabel.Size = New System.Drawing.Size(27, 15)
        FaxLabel.TabIndex = 49
        FaxLabel.Text = "Fax:"
        '
        'EmailLabel
        '
        EmailLabel.AutoSize = True
        EmailLabel.Location = New System.Drawing.Point(22, 176)
        EmailLabel.Name = "EmailLabel"
        EmailLabel.Size = New System.Drawing.Size(39, 15)
        EmailLabel.TabIndex = 51
        EmailLabel.Text = "Email:"
        '
        'WebsiteLabel
        '
        WebsiteLabel.AutoSize = True
        WebsiteLabel.Location = New System.Drawing.Point(22, 202)
        WebsiteLabel.Name = "WebsiteLabel"
        WebsiteLabel.Size = New System.Drawing.Size(52, 15)
        WebsiteLabel.TabIndex = 53
        WebsiteLabel.Text = "Website:"
        '
        'Address1Label
        '
        Address1Label.AutoSize = True
        Address1Label.Location = New System.Drawing.Point(22, 228)
        Address1Label.Name = "Address1Label"
        Address1Label.Size = New System.Drawing.Size(52, 15)
        Address1Label.TabIndex = 55
        Address1Label.Text = "Address:"
        '
        'Address2Label
        '
        Address2Label.AutoSize = True
        Address2Label.Location = New System.Drawing.Point(22, 254)
        Address2Label.Name = "Address2Label"
        Address2Label.Size = New System.Drawing.Size(58, 15)
        Address2Label.TabIndex = 57
        Address2Label.Text = "Address2:"
        Address2Label.Visible = False
        '
        'Address3Label
        '
        Address3Label.AutoSize = True
        Address3Label.Location = New System.Drawing.Point(22, 280)
        Address3Label.Name = "Address3Label"
        Address3Label.Size = New System.Drawing.Size(58, 15)
        Address3Label.TabIndex = 59
        Address3Label.Text = "Address3:"
        Address3Label.Visible = False
        '
        'CityLabel
        '
        CityLabel.AutoSize = True
        CityLabel.Location = New System.Drawing.Point(22, 306)
        CityLabel.Name = "CityLabel"
        CityLabel.Size = New System.Drawing.Size(31, 15)
        CityLabel.TabIndex = 61
        CityLabel.Text = "City:"
        '
        'ContyLabel
        '
        ContyLabel.AutoSize = True
        ContyLabel.Location = New System.Drawing.Point(22, 332)
        ContyLabel.Name = "ContyLabel"
        ContyLabel.Size = New System.Drawing.Size(49, 15)
        ContyLabel.TabIndex = 63
        ContyLabel.Text = "County:"
        '
        'PostCodeLabel
        '
        PostCodeLabel.AutoSize = True
        PostCodeLabel.Location = New System.Drawing.Point(22, 359)
        PostCodeLabel.Name = "PostCodeLabel"
        PostCodeLabel.Size = New System.Drawing.Size(64, 15)
        PostCodeLabel.TabIndex = 65
        PostCodeLabel.Text = "Post Code:"
        '
        'NotesLabel
        '
        NotesLabel.AutoSize = True
        NotesLabel.Location = New System.Drawing.Point(22, 385)
        NotesLabel.Name = "NotesLabel"
        NotesLabel.Size = New System.Drawing.Size(41, 15)
        NotesLabel.TabIndex = 67
        NotesLabel.Text = "Notes:"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(22, 72)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(87, 15)
        Label2.TabIndex = 69
        Label2.Text = "Contact Name:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(183, 464)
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
        'CompanyNameTextEdit
        '
        Me.CompanyNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Installation", True))
        Me.CompanyNameTextEdit.Location = New System.Drawing.Point(127, 17)
        Me.CompanyNameTextEdit.Name = "CompanyNameTextEdit"
        Me.CompanyNameTextEdit.Size = New System.Drawing.Size(361, 20)
        Me.CompanyNameTextEdit.TabIndex = 42
        '
        'PersonToContactTextEdit
        '
        Me.PersonToContactTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Occupier", True))
        Me.PersonToContactTextEdit.Location = New System.Drawing.Point(127, 43)
        Me.PersonToContactTextEdit.Name = "PersonToContactTextEdit"
        Me.PersonToContactTextEdit.Size = New System.Drawing.Size(361, 20)
        Me.PersonToContactTextEdit.TabIndex = 43
        '
        'TelTextEdit
        '
        Me.TelTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Tel", True))
        Me.TelTextEdit.Location = New System.Drawing.Point(127, 95)
        Me.TelTextEdit.Name = "TelTextEdit"
        Me.TelTextEdit.Size = New System.Drawing.Size(202, 20)
        Me.TelTextEdit.TabIndex = 46
        '
        'MobileTextEdit
        '
        Me.MobileTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Mobile", True))
        Me.MobileTextEdit.Location = New System.Drawing.Point(127, 121)
        Me.MobileTextEdit.Name = "MobileTextEdit"
        Me.MobileTextEdit.Size = New System.Drawing.Size(202, 20)
        Me.MobileTextEdit.TabIndex = 48
        '
        'FaxTextEdit
        '
        Me.FaxTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Fax", True))
        Me.FaxTextEdit.Location = New System.Drawing.Point(127, 147)
        Me.FaxTextEdit.Name = "FaxTextEdit"
        Me.FaxTextEdit.Size = New System.Drawing.Size(202, 20)
        Me.FaxTextEdit.TabIndex = 50
        '
        'EmailTextEdit
        '
        Me.EmailTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Email", True))
        Me.EmailTextEdit.Location = New System.Drawing.Point(127, 173)
        Me.EmailTextEdit.Name = "EmailTextEdit"
        Me.EmailTextEdit.Size = New System.Drawing.Size(361, 20)
        Me.EmailTextEdit.TabIndex = 52
        '
        'WebsiteTextEdit
        '
        Me.WebsiteTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Website", True))
        Me.WebsiteTextEdit.Location = New System.Drawing.Point(127, 199)
        Me.WebsiteTextEdit.Name = "WebsiteTextEdit"
        Me.WebsiteTextEdit.Size = New System.Drawing.Size(361, 20)
        Me.WebsiteTextEdit.TabIndex = 54
        '
        'Address2TextEdit
        '
        Me.Address2TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Address2", True))
        Me.Address2TextEdit.Location = New System.Drawing.Point(127, 251)
        Me.Address2TextEdit.Name = "Address2TextEdit"
        Me.Address2TextEdit.Size = New System.Drawing.Size(361, 20)
        Me.Address2TextEdit.TabIndex = 58
        Me.Address2TextEdit.Visible = False
        '
        'Address3TextEdit
        '
        Me.Address3TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Address3", True))
        Me.Address3TextEdit.Location = New System.Drawing.Point(127, 277)
        Me.Address3TextEdit.Name = "Address3TextEdit"
        Me.Address3TextEdit.Size = New System.Drawing.Size(361, 20)
        Me.Address3TextEdit.TabIndex = 60
        Me.Address3TextEdit.Visible = False
        '
        'CityTextEdit
        '
        Me.CityTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "City", True))
        Me.CityTextEdit.Location = New System.Drawing.Point(127, 303)
        Me.CityTextEdit.Name = "CityTextEdit"
        Me.CityTextEdit.Size = New System.Drawing.Size(361, 20)
        Me.CityTextEdit.TabIndex = 62
        '
        'ContyTextEdit
        '
        Me.ContyTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "County", True))
        Me.ContyTextEdit.Location = New System.Drawing.Point(127, 329)
        Me.ContyTextEdit.Name = "ContyTextEdit"
        Me.ContyTextEdit.Size = New System.Drawing.Size(361, 20)
        Me.ContyTextEdit.TabIndex = 64
        '
        'PostCodeTextEdit
        '
        Me.PostCodeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "PostCode", True))
        Me.PostCodeTextEdit.Location = New System.Drawing.Point(127, 356)
        Me.PostCodeTextEdit.Name = "PostCodeTextEdit"
        Me.PostCodeTextEdit.Size = New System.Drawing.Size(202, 20)
        Me.PostCodeTextEdit.TabIndex = 66
        '
        'NotesTextEdit
        '
        Me.NotesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Notes", True))
        Me.NotesTextEdit.Location = New System.Drawing.Point(127, 382)
        Me.NotesTextEdit.Name = "NotesTextEdit"
        Me.NotesTextEdit.Size = New System.Drawing.Size(361, 54)
        Me.NotesTextEdit.TabIndex = 68
        '
        'Address1TextEdit
        '
        Me.Address1TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Address1", True))
        Me.Address1TextEdit.Location = New System.Drawing.Point(127, 225)
        Me.Address1TextEdit.Name = "Address1TextEdit"
        Me.Address1TextEdit.Size = New System.Drawing.Size(361, 72)
        Me.Address1TextEdit.TabIndex = 56
        '
        'TextEditContactName
        '
        Me.TextEditContactName.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "ContactName", True))
        Me.TextEditContactName.Location = New System.Drawing.Point(127, 69)
        Me.TextEditContactName.Name = "TextEditContactName"
        Me.TextEditContactName.Size = New System.Drawing.Size(361, 20)
        Me.TextEditContactName.TabIndex = 44
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.Location = New System.Drawing.Point(375, 467)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 23)
        Me.Button1.TabIndex = 70
        Me.Button1.Text = "Copy from Client"
        '
        'AddressEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(510, 502)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.TextEditContactName)
        Me.Controls.Add(CompanyNameLabel)
        Me.Controls.Add(Me.CompanyNameTextEdit)
        Me.Controls.Add(Occupier)
        Me.Controls.Add(Me.PersonToContactTextEdit)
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
        Me.Controls.Add(PostCodeLabel)
        Me.Controls.Add(Me.PostCodeTextEdit)
        Me.Controls.Add(NotesLabel)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.NotesTextEdit)
        Me.Controls.Add(Me.Address1TextEdit)
        Me.Controls.Add(Me.ContyTextEdit)
        Me.Controls.Add(ContyLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddressEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Installation Edit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.CompanyNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PersonToContactTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TelTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MobileTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebsiteTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address2TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address3TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CityTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address1TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditContactName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CompanyNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PersonToContactTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TelTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MobileTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FaxTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmailTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents WebsiteTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address2TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Address3TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CityTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ContyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PostCodeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NotesTextEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Address1TextEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents TextEditContactName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
