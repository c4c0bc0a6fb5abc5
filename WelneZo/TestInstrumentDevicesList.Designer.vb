<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TestInstrumentDevicesList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestInstrumentDevicesList))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.colCounty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.TestInstrumentDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms1 = New WelneZo.DataSetUKForms()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colManufacturer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colModel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSerialNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAssetNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUseForRCD = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUseForZs = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUseForEarthingElectrode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUseForInsulation = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUseForContinuity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsMultiFunction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCalibrationCertificate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCalibrationCompanyName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCalibrationCompanyAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCalibratedDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMonthsForCalibration = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCalibrationExpirationDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxFilterMultiFunctional = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterZs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExclusiveMatch = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterEarthingElectrode = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterRCD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterInsulation = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFilterContinuity = New System.Windows.Forms.CheckBox()
        Me.InstrumentTableAdapter1 = New WelneZo.DataSetUKFormsTableAdapters.InstrumentTableAdapter()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CompanyTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestInstrumentDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(834, 451)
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
        Me.GridControl1.DataSource = Me.TestInstrumentDeviceBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(0, 33)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(992, 404)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'TestInstrumentDeviceBindingSource
        '
        Me.TestInstrumentDeviceBindingSource.AllowNew = True
        Me.TestInstrumentDeviceBindingSource.DataMember = "Instrument"
        Me.TestInstrumentDeviceBindingSource.DataSource = Me.DataSetUKForms1
        '
        'DataSetUKForms1
        '
        Me.DataSetUKForms1.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms1.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription, Me.colManufacturer, Me.colModel, Me.colSerialNo, Me.colAssetNo, Me.colUseForRCD, Me.colUseForZs, Me.colUseForEarthingElectrode, Me.colUseForInsulation, Me.colUseForContinuity, Me.colIsMultiFunction, Me.colCalibrationCertificate, Me.colCalibrationCompanyName, Me.colCalibrationCompanyAddress, Me.colCalibratedDate, Me.colMonthsForCalibration, Me.colCalibrationExpirationDate})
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
        Me.colDescription.Caption = "Description"
        Me.colDescription.FieldName = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Visible = True
        Me.colDescription.VisibleIndex = 0
        '
        'colManufacturer
        '
        Me.colManufacturer.FieldName = "Manufacturer"
        Me.colManufacturer.Name = "colManufacturer"
        Me.colManufacturer.Visible = True
        Me.colManufacturer.VisibleIndex = 1
        '
        'colModel
        '
        Me.colModel.FieldName = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.Visible = True
        Me.colModel.VisibleIndex = 2
        '
        'colSerialNo
        '
        Me.colSerialNo.FieldName = "Serial"
        Me.colSerialNo.Name = "colSerialNo"
        Me.colSerialNo.Visible = True
        Me.colSerialNo.VisibleIndex = 3
        '
        'colAssetNo
        '
        Me.colAssetNo.FieldName = "Asset"
        Me.colAssetNo.Name = "colAssetNo"
        Me.colAssetNo.Visible = True
        Me.colAssetNo.VisibleIndex = 4
        '
        'colUseForRCD
        '
        Me.colUseForRCD.FieldName = "IsRCD"
        Me.colUseForRCD.Name = "colUseForRCD"
        '
        'colUseForZs
        '
        Me.colUseForZs.FieldName = "IsZs"
        Me.colUseForZs.Name = "colUseForZs"
        '
        'colUseForEarthingElectrode
        '
        Me.colUseForEarthingElectrode.FieldName = "IsEarthingElectrode"
        Me.colUseForEarthingElectrode.Name = "colUseForEarthingElectrode"
        '
        'colUseForInsulation
        '
        Me.colUseForInsulation.FieldName = "IsInsulation"
        Me.colUseForInsulation.Name = "colUseForInsulation"
        '
        'colUseForContinuity
        '
        Me.colUseForContinuity.FieldName = "IsContinuity"
        Me.colUseForContinuity.Name = "colUseForContinuity"
        '
        'colIsMultiFunction
        '
        Me.colIsMultiFunction.FieldName = "IsMultifunction"
        Me.colIsMultiFunction.Name = "colIsMultiFunction"
        '
        'colCalibrationCertificate
        '
        Me.colCalibrationCertificate.FieldName = "CalibrationCertificate"
        Me.colCalibrationCertificate.Name = "colCalibrationCertificate"
        Me.colCalibrationCertificate.Visible = True
        Me.colCalibrationCertificate.VisibleIndex = 5
        '
        'colCalibrationCompanyName
        '
        Me.colCalibrationCompanyName.FieldName = "CalibrationCompany"
        Me.colCalibrationCompanyName.Name = "colCalibrationCompanyName"
        '
        'colCalibrationCompanyAddress
        '
        Me.colCalibrationCompanyAddress.FieldName = "CalibrationCompanyAddress"
        Me.colCalibrationCompanyAddress.Name = "colCalibrationCompanyAddress"
        '
        'colCalibratedDate
        '
        Me.colCalibratedDate.AppearanceCell.Options.UseTextOptions = True
        Me.colCalibratedDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCalibratedDate.AppearanceHeader.Options.UseTextOptions = True
        Me.colCalibratedDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCalibratedDate.FieldName = "CalibrationDate"
        Me.colCalibratedDate.Name = "colCalibratedDate"
        Me.colCalibratedDate.Visible = True
        Me.colCalibratedDate.VisibleIndex = 6
        '
        'colMonthsForCalibration
        '
        Me.colMonthsForCalibration.FieldName = "MonthsForNextCalibration"
        Me.colMonthsForCalibration.Name = "colMonthsForCalibration"
        '
        'colCalibrationExpirationDate
        '
        Me.colCalibrationExpirationDate.AppearanceCell.Options.UseTextOptions = True
        Me.colCalibrationExpirationDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCalibrationExpirationDate.AppearanceHeader.Options.UseTextOptions = True
        Me.colCalibrationExpirationDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCalibrationExpirationDate.Caption = "Calibration Expiration"
        Me.colCalibrationExpirationDate.Name = "colCalibrationExpirationDate"
        Me.colCalibrationExpirationDate.Visible = True
        Me.colCalibrationExpirationDate.VisibleIndex = 7
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "New Device..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(142, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Edit Device..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(269, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Remove Device"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterMultiFunctional)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterZs)
        Me.GroupBox1.Controls.Add(Me.CheckBoxExclusiveMatch)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterEarthingElectrode)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterRCD)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterInsulation)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFilterContinuity)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 446)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(968, 45)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filters"
        '
        'CheckBoxFilterMultiFunctional
        '
        Me.CheckBoxFilterMultiFunctional.AutoSize = True
        Me.CheckBoxFilterMultiFunctional.Location = New System.Drawing.Point(490, 22)
        Me.CheckBoxFilterMultiFunctional.Name = "CheckBoxFilterMultiFunctional"
        Me.CheckBoxFilterMultiFunctional.Size = New System.Drawing.Size(113, 19)
        Me.CheckBoxFilterMultiFunctional.TabIndex = 11
        Me.CheckBoxFilterMultiFunctional.Text = "Multi-functional"
        Me.CheckBoxFilterMultiFunctional.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterZs
        '
        Me.CheckBoxFilterZs.AutoSize = True
        Me.CheckBoxFilterZs.Location = New System.Drawing.Point(431, 22)
        Me.CheckBoxFilterZs.Name = "CheckBoxFilterZs"
        Me.CheckBoxFilterZs.Size = New System.Drawing.Size(38, 19)
        Me.CheckBoxFilterZs.TabIndex = 10
        Me.CheckBoxFilterZs.Text = "Zs"
        Me.CheckBoxFilterZs.UseVisualStyleBackColor = True
        '
        'CheckBoxExclusiveMatch
        '
        Me.CheckBoxExclusiveMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxExclusiveMatch.AutoSize = True
        Me.CheckBoxExclusiveMatch.Location = New System.Drawing.Point(853, 17)
        Me.CheckBoxExclusiveMatch.Name = "CheckBoxExclusiveMatch"
        Me.CheckBoxExclusiveMatch.Size = New System.Drawing.Size(110, 19)
        Me.CheckBoxExclusiveMatch.TabIndex = 9
        Me.CheckBoxExclusiveMatch.Text = "Exclusive match"
        Me.CheckBoxExclusiveMatch.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterEarthingElectrode
        '
        Me.CheckBoxFilterEarthingElectrode.AutoSize = True
        Me.CheckBoxFilterEarthingElectrode.Location = New System.Drawing.Point(284, 22)
        Me.CheckBoxFilterEarthingElectrode.Name = "CheckBoxFilterEarthingElectrode"
        Me.CheckBoxFilterEarthingElectrode.Size = New System.Drawing.Size(122, 19)
        Me.CheckBoxFilterEarthingElectrode.TabIndex = 8
        Me.CheckBoxFilterEarthingElectrode.Text = "Earthing Electrode"
        Me.CheckBoxFilterEarthingElectrode.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterRCD
        '
        Me.CheckBoxFilterRCD.AutoSize = True
        Me.CheckBoxFilterRCD.Location = New System.Drawing.Point(6, 22)
        Me.CheckBoxFilterRCD.Name = "CheckBoxFilterRCD"
        Me.CheckBoxFilterRCD.Size = New System.Drawing.Size(49, 19)
        Me.CheckBoxFilterRCD.TabIndex = 5
        Me.CheckBoxFilterRCD.Text = "RCD"
        Me.CheckBoxFilterRCD.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterInsulation
        '
        Me.CheckBoxFilterInsulation.AutoSize = True
        Me.CheckBoxFilterInsulation.Location = New System.Drawing.Point(182, 22)
        Me.CheckBoxFilterInsulation.Name = "CheckBoxFilterInsulation"
        Me.CheckBoxFilterInsulation.Size = New System.Drawing.Size(78, 19)
        Me.CheckBoxFilterInsulation.TabIndex = 7
        Me.CheckBoxFilterInsulation.Text = "Insulation"
        Me.CheckBoxFilterInsulation.UseVisualStyleBackColor = True
        '
        'CheckBoxFilterContinuity
        '
        Me.CheckBoxFilterContinuity.AutoSize = True
        Me.CheckBoxFilterContinuity.Location = New System.Drawing.Point(67, 22)
        Me.CheckBoxFilterContinuity.Name = "CheckBoxFilterContinuity"
        Me.CheckBoxFilterContinuity.Size = New System.Drawing.Size(82, 19)
        Me.CheckBoxFilterContinuity.TabIndex = 6
        Me.CheckBoxFilterContinuity.Text = "Continuity"
        Me.CheckBoxFilterContinuity.UseVisualStyleBackColor = True
        '
        'InstrumentTableAdapter1
        '
        Me.InstrumentTableAdapter1.ClearBeforeFill = True
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKForms1
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'TestInstrumentDevicesList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(992, 492)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "TestInstrumentDevicesList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Test Instrument Devices"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TestInstrumentDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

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
    Friend WithEvents CheckBoxFilterEarthingElectrode As CheckBox
    Friend WithEvents CheckBoxFilterRCD As CheckBox
    Friend WithEvents CheckBoxFilterInsulation As CheckBox
    Friend WithEvents CheckBoxFilterContinuity As CheckBox
    Friend WithEvents CheckBoxExclusiveMatch As CheckBox
    Friend WithEvents TestInstrumentDeviceBindingSource As BindingSource
    Friend WithEvents colManufacturer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerialNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAssetNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUseForRCD As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUseForZs As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUseForEarthingElectrode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUseForInsulation As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUseForContinuity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsMultiFunction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCalibrationCompanyName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCalibrationCompanyAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCalibrationCertificate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCalibratedDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMonthsForCalibration As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CheckBoxFilterMultiFunctional As CheckBox
    Friend WithEvents CheckBoxFilterZs As CheckBox
    Friend WithEvents InstrumentTableAdapter1 As DataSetUKFormsTableAdapters.InstrumentTableAdapter
    Friend WithEvents DataSetUKForms1 As DataSetUKForms
    Friend WithEvents colCalibrationExpirationDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CompanyBindingSource As BindingSource
    Friend WithEvents CompanyTableAdapter As DataSetUKFormsTableAdapters.CompanyTableAdapter
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
End Class
