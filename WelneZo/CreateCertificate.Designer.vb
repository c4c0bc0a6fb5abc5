<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateCertificate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateCertificate))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.TextBoxNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxCategory = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SearchLookUpEdit1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.ClientBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms = New WelneZo.DataSetUKForms()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCounty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SearchLookUpEdit2 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.AddressesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colInstallation = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOccupier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCity1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCounty1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotes1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SearchLookUpEdit3 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.EngineersBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colQualification = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRegistrationNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDesigner = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsConstructor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsTestEngineer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsQualifiedSupervisors = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SearchLookUpEdit4 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKFormsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchLookUpEdit4View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsCalibration = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDesign = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsConstruction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsTestInspection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TextBoxProjectID = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonRefreshNum = New System.Windows.Forms.Button()
        Me.CheckBoxReducedEICInspection = New System.Windows.Forms.CheckBox()
        Me.GroupBoxDBSchedules = New System.Windows.Forms.GroupBox()
        Me.CheckBoxPortraid = New System.Windows.Forms.CheckBox()
        Me.CheckBox2pages = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxType = New System.Windows.Forms.TextBox()
        Me.ClientTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.ClientTableAdapter()
        Me.AddressesTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.AddressesTableAdapter()
        Me.EngineersTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.EngineersTableAdapter()
        Me.CompanyTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddressesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKFormsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit4View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxDBSchedules.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(403, 504)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 25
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Description"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(129, 33)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(408, 23)
        Me.TextBoxName.TabIndex = 1
        '
        'TextBoxNo
        '
        Me.TextBoxNo.Location = New System.Drawing.Point(129, 86)
        Me.TextBoxNo.Name = "TextBoxNo"
        Me.TextBoxNo.Size = New System.Drawing.Size(236, 23)
        Me.TextBoxNo.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Reference number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Date"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(128, 144)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(237, 23)
        Me.DateTimePicker1.TabIndex = 8
        '
        'ComboBoxCategory
        '
        Me.ComboBoxCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCategory.FormattingEnabled = True
        Me.ComboBoxCategory.Items.AddRange(New Object() {"Domestic", "Commercial/Industrial"})
        Me.ComboBoxCategory.Location = New System.Drawing.Point(129, 114)
        Me.ComboBoxCategory.Name = "ComboBoxCategory"
        Me.ComboBoxCategory.Size = New System.Drawing.Size(236, 23)
        Me.ComboBoxCategory.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Category"
        '
        'SearchLookUpEdit1
        '
        Me.SearchLookUpEdit1.Location = New System.Drawing.Point(15, 258)
        Me.SearchLookUpEdit1.Name = "SearchLookUpEdit1"
        Me.SearchLookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit1.Properties.DataSource = Me.ClientBindingSource
        Me.SearchLookUpEdit1.Properties.DisplayMember = "Description"
        Me.SearchLookUpEdit1.Properties.NullText = "Select client..."
        Me.SearchLookUpEdit1.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.SearchLookUpEdit1.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit1.Size = New System.Drawing.Size(447, 20)
        Me.SearchLookUpEdit1.TabIndex = 9
        '
        'ClientBindingSource
        '
        Me.ClientBindingSource.DataMember = "Client"
        Me.ClientBindingSource.DataSource = Me.DataSetUKForms
        '
        'DataSetUKForms
        '
        Me.DataSetUKForms.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription, Me.colContactName, Me.colTel, Me.colMobile, Me.colEmail, Me.colAddress1, Me.colCity, Me.colCounty, Me.colPostCode, Me.colNotes})
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'colDescription
        '
        Me.colDescription.FieldName = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Visible = True
        Me.colDescription.VisibleIndex = 0
        '
        'colContactName
        '
        Me.colContactName.FieldName = "ContactName"
        Me.colContactName.Name = "colContactName"
        Me.colContactName.Visible = True
        Me.colContactName.VisibleIndex = 1
        '
        'colTel
        '
        Me.colTel.FieldName = "Tel"
        Me.colTel.Name = "colTel"
        Me.colTel.Visible = True
        Me.colTel.VisibleIndex = 2
        '
        'colMobile
        '
        Me.colMobile.FieldName = "Mobile"
        Me.colMobile.Name = "colMobile"
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.Name = "colEmail"
        '
        'colAddress1
        '
        Me.colAddress1.FieldName = "Address1"
        Me.colAddress1.Name = "colAddress1"
        '
        'colCity
        '
        Me.colCity.FieldName = "City"
        Me.colCity.Name = "colCity"
        '
        'colCounty
        '
        Me.colCounty.FieldName = "County"
        Me.colCounty.Name = "colCounty"
        '
        'colPostCode
        '
        Me.colPostCode.FieldName = "PostCode"
        Me.colPostCode.Name = "colPostCode"
        '
        'colNotes
        '
        Me.colNotes.FieldName = "Notes"
        Me.colNotes.Name = "colNotes"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 240)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Client"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(484, 255)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Clients"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SearchLookUpEdit2
        '
        Me.SearchLookUpEdit2.Location = New System.Drawing.Point(15, 322)
        Me.SearchLookUpEdit2.Name = "SearchLookUpEdit2"
        Me.SearchLookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit2.Properties.DataSource = Me.AddressesBindingSource
        Me.SearchLookUpEdit2.Properties.DisplayMember = "Installation"
        Me.SearchLookUpEdit2.Properties.NullText = "Select installation..."
        Me.SearchLookUpEdit2.Properties.PopupView = Me.GridView1
        Me.SearchLookUpEdit2.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit2.Size = New System.Drawing.Size(447, 20)
        Me.SearchLookUpEdit2.TabIndex = 14
        '
        'AddressesBindingSource
        '
        Me.AddressesBindingSource.DataMember = "Addresses"
        Me.AddressesBindingSource.DataSource = Me.DataSetUKForms
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colInstallation, Me.colOccupier, Me.colContactName1, Me.colTel1, Me.colMobile1, Me.colEmail1, Me.colAddress11, Me.colCity1, Me.colCounty1, Me.colPostCode1, Me.colNotes1})
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colInstallation
        '
        Me.colInstallation.FieldName = "Installation"
        Me.colInstallation.Name = "colInstallation"
        Me.colInstallation.Visible = True
        Me.colInstallation.VisibleIndex = 0
        '
        'colOccupier
        '
        Me.colOccupier.FieldName = "Occupier"
        Me.colOccupier.Name = "colOccupier"
        Me.colOccupier.Visible = True
        Me.colOccupier.VisibleIndex = 1
        '
        'colContactName1
        '
        Me.colContactName1.FieldName = "ContactName"
        Me.colContactName1.Name = "colContactName1"
        Me.colContactName1.Visible = True
        Me.colContactName1.VisibleIndex = 2
        '
        'colTel1
        '
        Me.colTel1.FieldName = "Tel"
        Me.colTel1.Name = "colTel1"
        Me.colTel1.Visible = True
        Me.colTel1.VisibleIndex = 3
        '
        'colMobile1
        '
        Me.colMobile1.FieldName = "Mobile"
        Me.colMobile1.Name = "colMobile1"
        '
        'colEmail1
        '
        Me.colEmail1.FieldName = "Email"
        Me.colEmail1.Name = "colEmail1"
        '
        'colAddress11
        '
        Me.colAddress11.FieldName = "Address1"
        Me.colAddress11.Name = "colAddress11"
        '
        'colCity1
        '
        Me.colCity1.FieldName = "City"
        Me.colCity1.Name = "colCity1"
        '
        'colCounty1
        '
        Me.colCounty1.FieldName = "County"
        Me.colCounty1.Name = "colCounty1"
        '
        'colPostCode1
        '
        Me.colPostCode1.FieldName = "PostCode"
        Me.colPostCode1.Name = "colPostCode1"
        Me.colPostCode1.Visible = True
        Me.colPostCode1.VisibleIndex = 4
        '
        'colNotes1
        '
        Me.colNotes1.FieldName = "Notes"
        Me.colNotes1.Name = "colNotes1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 304)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Installation"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(13, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(557, 2)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = " "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 425)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Assign to Engineer"
        '
        'SearchLookUpEdit3
        '
        Me.SearchLookUpEdit3.Location = New System.Drawing.Point(17, 443)
        Me.SearchLookUpEdit3.Name = "SearchLookUpEdit3"
        Me.SearchLookUpEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit3.Properties.DataSource = Me.EngineersBindingSource
        Me.SearchLookUpEdit3.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEdit3.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEdit3.Properties.PopupView = Me.GridView2
        Me.SearchLookUpEdit3.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit3.Size = New System.Drawing.Size(445, 20)
        Me.SearchLookUpEdit3.TabIndex = 23
        '
        'EngineersBindingSource
        '
        Me.EngineersBindingSource.DataMember = "Engineers"
        Me.EngineersBindingSource.DataSource = Me.DataSetUKForms
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFullName, Me.colTitle, Me.colQualification, Me.colEmail2, Me.colTel2, Me.colMobile2, Me.colRegistrationNo, Me.colIsDesigner, Me.colIsConstructor, Me.colIsTestEngineer, Me.colIsQualifiedSupervisors})
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'colFullName
        '
        Me.colFullName.FieldName = "FullName"
        Me.colFullName.Name = "colFullName"
        Me.colFullName.Visible = True
        Me.colFullName.VisibleIndex = 0
        '
        'colTitle
        '
        Me.colTitle.FieldName = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 1
        '
        'colQualification
        '
        Me.colQualification.FieldName = "Qualification"
        Me.colQualification.Name = "colQualification"
        '
        'colEmail2
        '
        Me.colEmail2.FieldName = "Email"
        Me.colEmail2.Name = "colEmail2"
        '
        'colTel2
        '
        Me.colTel2.FieldName = "Tel"
        Me.colTel2.Name = "colTel2"
        '
        'colMobile2
        '
        Me.colMobile2.FieldName = "Mobile"
        Me.colMobile2.Name = "colMobile2"
        '
        'colRegistrationNo
        '
        Me.colRegistrationNo.FieldName = "RegistrationNo"
        Me.colRegistrationNo.Name = "colRegistrationNo"
        '
        'colIsDesigner
        '
        Me.colIsDesigner.FieldName = "IsDesigner"
        Me.colIsDesigner.Name = "colIsDesigner"
        '
        'colIsConstructor
        '
        Me.colIsConstructor.FieldName = "IsConstructor"
        Me.colIsConstructor.Name = "colIsConstructor"
        '
        'colIsTestEngineer
        '
        Me.colIsTestEngineer.FieldName = "IsTestEngineer"
        Me.colIsTestEngineer.Name = "colIsTestEngineer"
        '
        'colIsQualifiedSupervisors
        '
        Me.colIsQualifiedSupervisors.FieldName = "IsQualifiedSupervisors"
        Me.colIsQualifiedSupervisors.Name = "colIsQualifiedSupervisors"
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(484, 439)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(84, 23)
        Me.Button2.TabIndex = 24
        Me.Button2.Text = "Engineers"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(484, 318)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(84, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "Installations"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'SearchLookUpEdit4
        '
        Me.SearchLookUpEdit4.Location = New System.Drawing.Point(15, 381)
        Me.SearchLookUpEdit4.Name = "SearchLookUpEdit4"
        Me.SearchLookUpEdit4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit4.Properties.DataSource = Me.CompanyBindingSource
        Me.SearchLookUpEdit4.Properties.DisplayMember = "Description"
        Me.SearchLookUpEdit4.Properties.NullText = "Select company..."
        Me.SearchLookUpEdit4.Properties.PopupView = Me.SearchLookUpEdit4View
        Me.SearchLookUpEdit4.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit4.Size = New System.Drawing.Size(447, 20)
        Me.SearchLookUpEdit4.TabIndex = 21
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKFormsBindingSource
        '
        'DataSetUKFormsBindingSource
        '
        Me.DataSetUKFormsBindingSource.DataSource = Me.DataSetUKForms
        Me.DataSetUKFormsBindingSource.Position = 0
        '
        'SearchLookUpEdit4View
        '
        Me.SearchLookUpEdit4View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription1, Me.colContactName2, Me.colTel3, Me.colMobile3, Me.colIsCalibration, Me.colIsDesign, Me.colIsConstruction, Me.colIsTestInspection})
        Me.SearchLookUpEdit4View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit4View.Name = "SearchLookUpEdit4View"
        Me.SearchLookUpEdit4View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit4View.OptionsView.ShowGroupPanel = False
        '
        'colDescription1
        '
        Me.colDescription1.FieldName = "Description"
        Me.colDescription1.Name = "colDescription1"
        Me.colDescription1.Visible = True
        Me.colDescription1.VisibleIndex = 0
        '
        'colContactName2
        '
        Me.colContactName2.FieldName = "ContactName"
        Me.colContactName2.Name = "colContactName2"
        Me.colContactName2.Visible = True
        Me.colContactName2.VisibleIndex = 1
        '
        'colTel3
        '
        Me.colTel3.FieldName = "Tel"
        Me.colTel3.Name = "colTel3"
        Me.colTel3.Visible = True
        Me.colTel3.VisibleIndex = 2
        '
        'colMobile3
        '
        Me.colMobile3.FieldName = "Mobile"
        Me.colMobile3.Name = "colMobile3"
        '
        'colIsCalibration
        '
        Me.colIsCalibration.FieldName = "IsCalibration"
        Me.colIsCalibration.Name = "colIsCalibration"
        '
        'colIsDesign
        '
        Me.colIsDesign.FieldName = "IsDesign"
        Me.colIsDesign.Name = "colIsDesign"
        '
        'colIsConstruction
        '
        Me.colIsConstruction.FieldName = "IsConstruction"
        Me.colIsConstruction.Name = "colIsConstruction"
        '
        'colIsTestInspection
        '
        Me.colIsTestInspection.FieldName = "IsTestInspection"
        Me.colIsTestInspection.Name = "colIsTestInspection"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(483, 377)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(84, 23)
        Me.Button4.TabIndex = 22
        Me.Button4.Text = "Companies"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 363)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(59, 15)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Company"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(371, 85)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(41, 23)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBoxProjectID
        '
        Me.TextBoxProjectID.Location = New System.Drawing.Point(129, 59)
        Me.TextBoxProjectID.Name = "TextBoxProjectID"
        Me.TextBoxProjectID.Size = New System.Drawing.Size(236, 23)
        Me.TextBoxProjectID.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 15)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Project ID"
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Indent = 17
        Me.TreeView1.ItemHeight = 20
        Me.TreeView1.Location = New System.Drawing.Point(8, 12)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(318, 480)
        Me.TreeView1.TabIndex = 29
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ButtonRefreshNum)
        Me.Panel1.Controls.Add(Me.CheckBoxReducedEICInspection)
        Me.Panel1.Controls.Add(Me.GroupBoxDBSchedules)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TextBoxType)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBoxProjectID)
        Me.Panel1.Controls.Add(Me.TextBoxName)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.TextBoxNo)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.DateTimePicker1)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.SearchLookUpEdit4)
        Me.Panel1.Controls.Add(Me.ComboBoxCategory)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.SearchLookUpEdit1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.SearchLookUpEdit3)
        Me.Panel1.Controls.Add(Me.SearchLookUpEdit2)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(332, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(580, 480)
        Me.Panel1.TabIndex = 30
        '
        'ButtonRefreshNum
        '
        Me.ButtonRefreshNum.BackgroundImage = CType(resources.GetObject("ButtonRefreshNum.BackgroundImage"), System.Drawing.Image)
        Me.ButtonRefreshNum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonRefreshNum.Location = New System.Drawing.Point(418, 86)
        Me.ButtonRefreshNum.Name = "ButtonRefreshNum"
        Me.ButtonRefreshNum.Size = New System.Drawing.Size(23, 22)
        Me.ButtonRefreshNum.TabIndex = 32
        Me.ButtonRefreshNum.UseVisualStyleBackColor = True
        '
        'CheckBoxReducedEICInspection
        '
        Me.CheckBoxReducedEICInspection.AutoSize = True
        Me.CheckBoxReducedEICInspection.Location = New System.Drawing.Point(371, 118)
        Me.CheckBoxReducedEICInspection.Name = "CheckBoxReducedEICInspection"
        Me.CheckBoxReducedEICInspection.Size = New System.Drawing.Size(182, 19)
        Me.CheckBoxReducedEICInspection.TabIndex = 31
        Me.CheckBoxReducedEICInspection.Text = "Reduced EIC Inspection items"
        Me.CheckBoxReducedEICInspection.UseVisualStyleBackColor = True
        '
        'GroupBoxDBSchedules
        '
        Me.GroupBoxDBSchedules.Controls.Add(Me.CheckBoxPortraid)
        Me.GroupBoxDBSchedules.Controls.Add(Me.CheckBox2pages)
        Me.GroupBoxDBSchedules.Location = New System.Drawing.Point(128, 182)
        Me.GroupBoxDBSchedules.Name = "GroupBoxDBSchedules"
        Me.GroupBoxDBSchedules.Size = New System.Drawing.Size(334, 47)
        Me.GroupBoxDBSchedules.TabIndex = 30
        Me.GroupBoxDBSchedules.TabStop = False
        Me.GroupBoxDBSchedules.Text = "DB Schedules"
        Me.GroupBoxDBSchedules.Visible = False
        '
        'CheckBoxPortraid
        '
        Me.CheckBoxPortraid.AutoSize = True
        Me.CheckBoxPortraid.Location = New System.Drawing.Point(229, 23)
        Me.CheckBoxPortraid.Name = "CheckBoxPortraid"
        Me.CheckBoxPortraid.Size = New System.Drawing.Size(99, 19)
        Me.CheckBoxPortraid.TabIndex = 30
        Me.CheckBoxPortraid.Text = "Portrait mode"
        Me.CheckBoxPortraid.UseVisualStyleBackColor = True
        '
        'CheckBox2pages
        '
        Me.CheckBox2pages.AutoSize = True
        Me.CheckBox2pages.Location = New System.Drawing.Point(6, 23)
        Me.CheckBox2pages.Name = "CheckBox2pages"
        Me.CheckBox2pages.Size = New System.Drawing.Size(121, 19)
        Me.CheckBox2pages.TabIndex = 29
        Me.CheckBox2pages.Text = "Print in two pages"
        Me.CheckBox2pages.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Certificate type"
        '
        'TextBoxType
        '
        Me.TextBoxType.Location = New System.Drawing.Point(129, 7)
        Me.TextBoxType.Name = "TextBoxType"
        Me.TextBoxType.ReadOnly = True
        Me.TextBoxType.Size = New System.Drawing.Size(409, 23)
        Me.TextBoxType.TabIndex = 27
        Me.TextBoxType.TabStop = False
        '
        'ClientTableAdapter
        '
        Me.ClientTableAdapter.ClearBeforeFill = True
        '
        'AddressesTableAdapter
        '
        Me.AddressesTableAdapter.ClearBeforeFill = True
        '
        'EngineersTableAdapter
        '
        Me.EngineersTableAdapter.ClearBeforeFill = True
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'CreateCertificate
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(921, 545)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateCertificate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New certificate"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddressesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKFormsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit4View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxDBSchedules.ResumeLayout(False)
        Me.GroupBoxDBSchedules.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEdit1 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SearchLookUpEdit2 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataSetUKForms As WelneZo.DataSetUKForms
    Friend WithEvents ClientBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ClientTableAdapter As WelneZo.DataSetUKFormsTableAdapters.ClientTableAdapter
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCounty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AddressesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AddressesTableAdapter As WelneZo.DataSetUKFormsTableAdapters.AddressesTableAdapter
    Friend WithEvents colInstallation As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOccupier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCity1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCounty1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotes1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEdit3 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents EngineersBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EngineersTableAdapter As WelneZo.DataSetUKFormsTableAdapters.EngineersTableAdapter
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents colFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colQualification As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRegistrationNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsDesigner As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsConstructor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsTestEngineer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsQualifiedSupervisors As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SearchLookUpEdit4 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit4View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DataSetUKFormsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CompanyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CompanyTableAdapter As WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter
    Friend WithEvents colDescription1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsCalibration As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsDesign As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsConstruction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsTestInspection As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBoxProjectID As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxType As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxDBSchedules As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxPortraid As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2pages As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxReducedEICInspection As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonRefreshNum As System.Windows.Forms.Button
End Class
