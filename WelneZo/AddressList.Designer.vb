<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddressList))
        Me.colCounty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AddressBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms1 = New WelneZo.DataSetUKForms()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.AddressesTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.AddressesTableAdapter()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colInstallation = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOccupier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCounty2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ClientBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms1BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClientTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.ClientTableAdapter()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SearchLookUpEdit1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PictureBoxCPCConfig = New System.Windows.Forms.PictureBox()
        Me.ButtonImportCSV = New System.Windows.Forms.Button()
        CType(Me.AddressBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms1BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCPCConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colCounty
        '
        Me.colCounty.FieldName = "County"
        Me.colCounty.Name = "colCounty"
        '
        'AddressBindingSource
        '
        Me.AddressBindingSource.AllowNew = True
        Me.AddressBindingSource.DataMember = "Addresses"
        Me.AddressBindingSource.DataSource = Me.DataSetUKForms1
        '
        'DataSetUKForms1
        '
        Me.DataSetUKForms1.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(430, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "New Address..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(560, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Edit Address..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(687, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Remove Address"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'AddressesTableAdapter
        '
        Me.AddressesTableAdapter.ClearBeforeFill = True
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colInstallation, Me.colOccupier, Me.colContactName1, Me.colTel, Me.colMobile, Me.colEmail, Me.colAddress1, Me.colCity, Me.colCounty2, Me.colPostCode})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsFilter.AllowFilterEditor = False
        Me.GridView1.OptionsFilter.FilterEditorUseMenuForOperandsAndOperators = False
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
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
        'colTel
        '
        Me.colTel.FieldName = "Tel"
        Me.colTel.Name = "colTel"
        Me.colTel.Visible = True
        Me.colTel.VisibleIndex = 3
        '
        'colMobile
        '
        Me.colMobile.FieldName = "Mobile"
        Me.colMobile.Name = "colMobile"
        Me.colMobile.Visible = True
        Me.colMobile.VisibleIndex = 4
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Visible = True
        Me.colEmail.VisibleIndex = 5
        '
        'colAddress1
        '
        Me.colAddress1.FieldName = "Address1"
        Me.colAddress1.Name = "colAddress1"
        Me.colAddress1.Visible = True
        Me.colAddress1.VisibleIndex = 6
        '
        'colCity
        '
        Me.colCity.FieldName = "City"
        Me.colCity.Name = "colCity"
        Me.colCity.Visible = True
        Me.colCity.VisibleIndex = 7
        '
        'colCounty2
        '
        Me.colCounty2.FieldName = "County"
        Me.colCounty2.Name = "colCounty2"
        Me.colCounty2.Visible = True
        Me.colCounty2.VisibleIndex = 8
        '
        'colPostCode
        '
        Me.colPostCode.FieldName = "PostCode"
        Me.colPostCode.Name = "colPostCode"
        Me.colPostCode.Visible = True
        Me.colPostCode.VisibleIndex = 9
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = Me.AddressBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(12, 41)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(968, 439)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ClientBindingSource
        '
        Me.ClientBindingSource.DataMember = "Client"
        Me.ClientBindingSource.DataSource = Me.DataSetUKForms1BindingSource
        '
        'DataSetUKForms1BindingSource
        '
        Me.DataSetUKForms1BindingSource.DataSource = Me.DataSetUKForms1
        Me.DataSetUKForms1BindingSource.Position = 0
        '
        'ClientTableAdapter
        '
        Me.ClientTableAdapter.ClearBeforeFill = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Client"
        '
        'SearchLookUpEdit1
        '
        Me.SearchLookUpEdit1.EditValue = "Select"
        Me.SearchLookUpEdit1.Location = New System.Drawing.Point(51, 12)
        Me.SearchLookUpEdit1.Name = "SearchLookUpEdit1"
        Me.SearchLookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit1.Properties.DataSource = Me.ClientBindingSource
        Me.SearchLookUpEdit1.Properties.DisplayMember = "Description"
        Me.SearchLookUpEdit1.Properties.NullText = "Select client..."
        Me.SearchLookUpEdit1.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.SearchLookUpEdit1.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit1.Size = New System.Drawing.Size(346, 20)
        Me.SearchLookUpEdit1.TabIndex = 7
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription, Me.colContactName, Me.colTel1, Me.colMobile1, Me.colEmail1, Me.colPostCode1})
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
        'colTel1
        '
        Me.colTel1.FieldName = "Tel"
        Me.colTel1.Name = "colTel1"
        Me.colTel1.Visible = True
        Me.colTel1.VisibleIndex = 2
        '
        'colMobile1
        '
        Me.colMobile1.FieldName = "Mobile"
        Me.colMobile1.Name = "colMobile1"
        Me.colMobile1.Visible = True
        Me.colMobile1.VisibleIndex = 3
        '
        'colEmail1
        '
        Me.colEmail1.FieldName = "Email"
        Me.colEmail1.Name = "colEmail1"
        Me.colEmail1.Visible = True
        Me.colEmail1.VisibleIndex = 4
        '
        'colPostCode1
        '
        Me.colPostCode1.FieldName = "PostCode"
        Me.colPostCode1.Name = "colPostCode1"
        Me.colPostCode1.Visible = True
        Me.colPostCode1.VisibleIndex = 5
        '
        'PictureBoxCPCConfig
        '
        Me.PictureBoxCPCConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxCPCConfig.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCPCConfig.Image = CType(resources.GetObject("PictureBoxCPCConfig.Image"), System.Drawing.Image)
        Me.PictureBoxCPCConfig.Location = New System.Drawing.Point(940, 10)
        Me.PictureBoxCPCConfig.Name = "PictureBoxCPCConfig"
        Me.PictureBoxCPCConfig.Size = New System.Drawing.Size(20, 20)
        Me.PictureBoxCPCConfig.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxCPCConfig.TabIndex = 131
        Me.PictureBoxCPCConfig.TabStop = False
        '
        'ButtonImportCSV
        '
        Me.ButtonImportCSV.Location = New System.Drawing.Point(868, 10)
        Me.ButtonImportCSV.Name = "ButtonImportCSV"
        Me.ButtonImportCSV.Size = New System.Drawing.Size(66, 23)
        Me.ButtonImportCSV.TabIndex = 130
        Me.ButtonImportCSV.Text = "Import csv"
        Me.ButtonImportCSV.UseVisualStyleBackColor = True
        '
        'AddressList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(992, 492)
        Me.Controls.Add(Me.PictureBoxCPCConfig)
        Me.Controls.Add(Me.ButtonImportCSV)
        Me.Controls.Add(Me.SearchLookUpEdit1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GridControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "AddressList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Installations"
        CType(Me.AddressBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms1BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCPCConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colCounty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents AddressBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataSetUKForms1 As DataSetUKForms
    Friend WithEvents AddressesTableAdapter As DataSetUKFormsTableAdapters.AddressesTableAdapter
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents DataSetUKForms1BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ClientBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ClientTableAdapter As DataSetUKFormsTableAdapters.ClientTableAdapter
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEdit1 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colInstallation As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOccupier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCounty2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PictureBoxCPCConfig As PictureBox
    Friend WithEvents ButtonImportCSV As Button
End Class
