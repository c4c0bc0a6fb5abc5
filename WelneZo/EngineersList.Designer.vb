<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EngineersList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EngineersList))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.colCounty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.EngineersBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms = New DataSetUKForms()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colQualification = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRegistrationNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxExclusiveMatch = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterSupervisor = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterDesigners = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterTester = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterConstructors = New System.Windows.Forms.CheckBox()
        Me.EngineersTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.EngineersTableAdapter()
        Me.SearchLookUpEdit1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDesign = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsConstruction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsTestInspection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsCalibration = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CompanyTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(796, 451)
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
        'colCounty
        '
        Me.colCounty.FieldName = "County"
        Me.colCounty.Name = "colCounty"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = Me.EngineersBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(0, 33)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(954, 404)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'EngineersBindingSource
        '
        Me.EngineersBindingSource.DataMember = "Engineers"
        Me.EngineersBindingSource.DataSource = Me.DataSetUKForms
        '
        'DataSetUKForms
        '
        Me.DataSetUKForms.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFullName, Me.colTitle, Me.colQualification, Me.colCity, Me.colPostCode, Me.colEmail, Me.colTel, Me.colMobile, Me.colRegistrationNo})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsFilter.AllowFilterEditor = False
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView1.OptionsView.ShowGroupPanel = False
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
        Me.colQualification.Caption = "Competance"
        Me.colQualification.FieldName = "Qualification"
        Me.colQualification.Name = "colQualification"
        Me.colQualification.Visible = True
        Me.colQualification.VisibleIndex = 2
        '
        'colCity
        '
        Me.colCity.FieldName = "City"
        Me.colCity.Name = "colCity"
        Me.colCity.Visible = True
        Me.colCity.VisibleIndex = 3
        '
        'colPostCode
        '
        Me.colPostCode.FieldName = "PostCode"
        Me.colPostCode.Name = "colPostCode"
        Me.colPostCode.Visible = True
        Me.colPostCode.VisibleIndex = 4
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Visible = True
        Me.colEmail.VisibleIndex = 5
        '
        'colTel
        '
        Me.colTel.FieldName = "Tel"
        Me.colTel.Name = "colTel"
        Me.colTel.Visible = True
        Me.colTel.VisibleIndex = 6
        '
        'colMobile
        '
        Me.colMobile.FieldName = "Mobile"
        Me.colMobile.Name = "colMobile"
        Me.colMobile.Visible = True
        Me.colMobile.VisibleIndex = 7
        '
        'colRegistrationNo
        '
        Me.colRegistrationNo.FieldName = "RegistrationNo"
        Me.colRegistrationNo.Name = "colRegistrationNo"
        Me.colRegistrationNo.Visible = True
        Me.colRegistrationNo.VisibleIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(386, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "New Engineer..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(516, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Edit Engineer..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(643, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Remove Engineer"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CheckBoxExclusiveMatch)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterSupervisor)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterDesigners)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterTester)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterConstructors)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 446)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(930, 45)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filters"
        '
        'CheckBoxExclusiveMatch
        '
        Me.CheckBoxExclusiveMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxExclusiveMatch.AutoSize = True
        Me.CheckBoxExclusiveMatch.Location = New System.Drawing.Point(815, 17)
        Me.CheckBoxExclusiveMatch.Name = "CheckBoxExclusiveMatch"
        Me.CheckBoxExclusiveMatch.Size = New System.Drawing.Size(110, 19)
        Me.CheckBoxExclusiveMatch.TabIndex = 9
        Me.CheckBoxExclusiveMatch.Text = "Exclusive match"
        Me.CheckBoxExclusiveMatch.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterSupervisor
        '
        Me.CheckBoxFilterSupervisor.AutoSize = True
        Me.CheckBoxFilterSupervisor.Location = New System.Drawing.Point(383, 17)
        Me.CheckBoxFilterSupervisor.Name = "CheckBoxFilterSupervisor"
        Me.CheckBoxFilterSupervisor.Size = New System.Drawing.Size(136, 19)
        Me.CheckBoxFilterSupervisor.TabIndex = 8
        Me.CheckBoxFilterSupervisor.Text = "Qualified supervisors"
        Me.CheckBoxFilterSupervisor.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterDesigners
        '
        Me.CheckBoxFilterDesigners.AutoSize = True
        Me.CheckBoxFilterDesigners.Location = New System.Drawing.Point(6, 17)
        Me.CheckBoxFilterDesigners.Name = "CheckBoxFilterDesigners"
        Me.CheckBoxFilterDesigners.Size = New System.Drawing.Size(77, 19)
        Me.CheckBoxFilterDesigners.TabIndex = 5
        Me.CheckBoxFilterDesigners.Text = "Designers"
        Me.CheckBoxFilterDesigners.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterTester
        '
        Me.CheckBoxFilterTester.AutoSize = True
        Me.CheckBoxFilterTester.Location = New System.Drawing.Point(250, 17)
        Me.CheckBoxFilterTester.Name = "CheckBoxFilterTester"
        Me.CheckBoxFilterTester.Size = New System.Drawing.Size(101, 19)
        Me.CheckBoxFilterTester.TabIndex = 7
        Me.CheckBoxFilterTester.Text = "Test engineers"
        Me.CheckBoxFilterTester.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterConstructors
        '
        Me.CheckBoxFilterConstructors.AutoSize = True
        Me.CheckBoxFilterConstructors.Location = New System.Drawing.Point(123, 17)
        Me.CheckBoxFilterConstructors.Name = "CheckBoxFilterConstructors"
        Me.CheckBoxFilterConstructors.Size = New System.Drawing.Size(94, 19)
        Me.CheckBoxFilterConstructors.TabIndex = 6
        Me.CheckBoxFilterConstructors.Text = "Constructors"
        Me.CheckBoxFilterConstructors.UseVisualStyleBackColor = True
        '
        'EngineersTableAdapter
        '
        Me.EngineersTableAdapter.ClearBeforeFill = True
        '
        'SearchLookUpEdit1
        '
        Me.SearchLookUpEdit1.EditValue = "Select a company"
        Me.SearchLookUpEdit1.Location = New System.Drawing.Point(68, 7)
        Me.SearchLookUpEdit1.Name = "SearchLookUpEdit1"
        Me.SearchLookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit1.Properties.DataSource = Me.CompanyBindingSource
        Me.SearchLookUpEdit1.Properties.DisplayMember = "Description"
        Me.SearchLookUpEdit1.Properties.NullText = "Select a company"
        Me.SearchLookUpEdit1.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.SearchLookUpEdit1.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit1.Size = New System.Drawing.Size(295, 20)
        Me.SearchLookUpEdit1.TabIndex = 11
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKForms
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription, Me.colContactName, Me.colIsDesign, Me.colIsConstruction, Me.colIsTestInspection, Me.colIsCalibration})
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
        'colIsDesign
        '
        Me.colIsDesign.FieldName = "IsDesign"
        Me.colIsDesign.Name = "colIsDesign"
        Me.colIsDesign.Visible = True
        Me.colIsDesign.VisibleIndex = 3
        '
        'colIsConstruction
        '
        Me.colIsConstruction.FieldName = "IsConstruction"
        Me.colIsConstruction.Name = "colIsConstruction"
        Me.colIsConstruction.Visible = True
        Me.colIsConstruction.VisibleIndex = 4
        '
        'colIsTestInspection
        '
        Me.colIsTestInspection.FieldName = "IsTestInspection"
        Me.colIsTestInspection.Name = "colIsTestInspection"
        Me.colIsTestInspection.Visible = True
        Me.colIsTestInspection.VisibleIndex = 5
        '
        'colIsCalibration
        '
        Me.colIsCalibration.FieldName = "IsCalibration"
        Me.colIsCalibration.Name = "colIsCalibration"
        Me.colIsCalibration.Visible = True
        Me.colIsCalibration.VisibleIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Company"
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(846, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 23)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "Companies..."
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'EngineersList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(954, 492)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SearchLookUpEdit1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "EngineersList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Engineers"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents colCounty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CheckBoxFilterSupervisor As CheckBox
    Friend WithEvents CheckBoxFilterDesigners As CheckBox
    Friend WithEvents CheckBoxFilterTester As CheckBox
    Friend WithEvents CheckBoxFilterConstructors As CheckBox
    Friend WithEvents CheckBoxExclusiveMatch As CheckBox
    Friend WithEvents DataSetUKForms As DataSetUKForms
    Friend WithEvents EngineersBindingSource As BindingSource
    Friend WithEvents EngineersTableAdapter As DataSetUKFormsTableAdapters.EngineersTableAdapter
    Friend WithEvents colFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colQualification As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRegistrationNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SearchLookUpEdit1 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label1 As Label
    Friend WithEvents CompanyBindingSource As BindingSource
    Friend WithEvents CompanyTableAdapter As DataSetUKFormsTableAdapters.CompanyTableAdapter
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsCalibration As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsDesign As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsConstruction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsTestInspection As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Button4 As Button
End Class
