<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompaniesList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompaniesList))
        Me.colCounty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms1 = New WelneZo.DataSetUKForms()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFax = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colWebsite = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCounty1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.CompanyTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxExclusiveMatch = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterSupervisor = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterDesigners = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterTester = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterConstructors = New System.Windows.Forms.CheckBox()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'colCounty
        '
        Me.colCounty.FieldName = "County"
        Me.colCounty.Name = "colCounty"
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.AllowNew = True
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKForms1
        '
        'DataSetUKForms1
        '
        Me.DataSetUKForms1.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms1.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "New Company..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(142, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Edit Company..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(269, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Remove Company"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription, Me.colContactName, Me.colTel, Me.colMobile, Me.colFax, Me.colEmail, Me.colWebsite, Me.colAddress1, Me.colCity, Me.colCounty1, Me.colPostCode, Me.colNotes})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsFilter.AllowFilterEditor = False
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView1.OptionsView.ShowGroupPanel = False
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
        Me.colMobile.Visible = True
        Me.colMobile.VisibleIndex = 3
        '
        'colFax
        '
        Me.colFax.FieldName = "Fax"
        Me.colFax.Name = "colFax"
        Me.colFax.Width = 64
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Visible = True
        Me.colEmail.VisibleIndex = 4
        '
        'colWebsite
        '
        Me.colWebsite.FieldName = "Website"
        Me.colWebsite.Name = "colWebsite"
        Me.colWebsite.Width = 64
        '
        'colAddress1
        '
        Me.colAddress1.FieldName = "Address1"
        Me.colAddress1.Name = "colAddress1"
        Me.colAddress1.Visible = True
        Me.colAddress1.VisibleIndex = 5
        '
        'colCity
        '
        Me.colCity.FieldName = "City"
        Me.colCity.Name = "colCity"
        Me.colCity.Visible = True
        Me.colCity.VisibleIndex = 6
        '
        'colCounty1
        '
        Me.colCounty1.FieldName = "County"
        Me.colCounty1.Name = "colCounty1"
        Me.colCounty1.Visible = True
        Me.colCounty1.VisibleIndex = 7
        '
        'colPostCode
        '
        Me.colPostCode.FieldName = "PostCode"
        Me.colPostCode.Name = "colPostCode"
        Me.colPostCode.Visible = True
        Me.colPostCode.VisibleIndex = 8
        '
        'colNotes
        '
        Me.colNotes.FieldName = "Notes"
        Me.colNotes.Name = "colNotes"
        Me.colNotes.Visible = True
        Me.colNotes.VisibleIndex = 9
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = Me.CompanyBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(12, 41)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(978, 401)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(863, 12)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(117, 23)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Edit Engineers..."
        Me.Button4.UseVisualStyleBackColor = True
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 448)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(978, 45)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filters"
        '
        'CheckBoxExclusiveMatch
        '
        Me.CheckBoxExclusiveMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxExclusiveMatch.AutoSize = True
        Me.CheckBoxExclusiveMatch.Location = New System.Drawing.Point(858, 18)
        Me.CheckBoxExclusiveMatch.Name = "CheckBoxExclusiveMatch"
        Me.CheckBoxExclusiveMatch.Size = New System.Drawing.Size(110, 19)
        Me.CheckBoxExclusiveMatch.TabIndex = 9
        Me.CheckBoxExclusiveMatch.Text = "Exclusive match"
        Me.CheckBoxExclusiveMatch.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterSupervisor
        '
        Me.CheckBoxFilterSupervisor.AutoSize = True
        Me.CheckBoxFilterSupervisor.Location = New System.Drawing.Point(569, 19)
        Me.CheckBoxFilterSupervisor.Name = "CheckBoxFilterSupervisor"
        Me.CheckBoxFilterSupervisor.Size = New System.Drawing.Size(200, 19)
        Me.CheckBoxFilterSupervisor.TabIndex = 8
        Me.CheckBoxFilterSupervisor.Text = "Instrument Calibration Company"
        Me.CheckBoxFilterSupervisor.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterDesigners
        '
        Me.CheckBoxFilterDesigners.AutoSize = True
        Me.CheckBoxFilterDesigners.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxFilterDesigners.Name = "CheckBoxFilterDesigners"
        Me.CheckBoxFilterDesigners.Size = New System.Drawing.Size(117, 19)
        Me.CheckBoxFilterDesigners.TabIndex = 5
        Me.CheckBoxFilterDesigners.Text = "Design Company"
        Me.CheckBoxFilterDesigners.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterTester
        '
        Me.CheckBoxFilterTester.AutoSize = True
        Me.CheckBoxFilterTester.Location = New System.Drawing.Point(329, 19)
        Me.CheckBoxFilterTester.Name = "CheckBoxFilterTester"
        Me.CheckBoxFilterTester.Size = New System.Drawing.Size(183, 19)
        Me.CheckBoxFilterTester.TabIndex = 7
        Me.CheckBoxFilterTester.Text = "Test and Inspection Company"
        Me.CheckBoxFilterTester.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterConstructors
        '
        Me.CheckBoxFilterConstructors.AutoSize = True
        Me.CheckBoxFilterConstructors.Location = New System.Drawing.Point(147, 18)
        Me.CheckBoxFilterConstructors.Name = "CheckBoxFilterConstructors"
        Me.CheckBoxFilterConstructors.Size = New System.Drawing.Size(150, 19)
        Me.CheckBoxFilterConstructors.TabIndex = 6
        Me.CheckBoxFilterConstructors.Text = "Construction Company"
        Me.CheckBoxFilterConstructors.UseVisualStyleBackColor = True
        '
        'CompaniesList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1002, 497)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GridControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "CompaniesList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Companies"
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents colCounty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CompanyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataSetUKForms1 As WelneZo.DataSetUKForms
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents CompanyTableAdapter As WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFax As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colWebsite As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCounty1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxExclusiveMatch As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFilterSupervisor As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFilterDesigners As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFilterTester As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFilterConstructors As System.Windows.Forms.CheckBox
End Class
