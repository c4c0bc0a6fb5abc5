<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestInstrumentDeviceEdit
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
        Dim Label1 As System.Windows.Forms.Label
        Dim AssetNoLabel As System.Windows.Forms.Label
        Dim CalibratedDateLabel As System.Windows.Forms.Label
        Dim CalibrationCertificateLabel As System.Windows.Forms.Label
        Dim CalibrationExpirationDateLabel As System.Windows.Forms.Label
        Dim IsMultiFunctionLabel As System.Windows.Forms.Label
        Dim ManufacturerLabel As System.Windows.Forms.Label
        Dim ModelLabel As System.Windows.Forms.Label
        Dim MonthsForCalibrationLabel As System.Windows.Forms.Label
        Dim SerialNoLabel As System.Windows.Forms.Label
        Dim UseForContinuityLabel As System.Windows.Forms.Label
        Dim UseForEarthingElectrodeLabel As System.Windows.Forms.Label
        Dim UseForInsulationLabel As System.Windows.Forms.Label
        Dim UseForRCDLabel As System.Windows.Forms.Label
        Dim UseForZsLabel As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.AssetNoTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CalibratedDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.CalibrationCertificateTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CalibrationExpirationDateTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsMultiFunctionCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ManufacturerTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ModelTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MonthsForCalibrationSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.SerialNoTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UseForContinuityCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.UseForEarthingElectrodeCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.UseForInsulationCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.UseForRCDCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.UseForZsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SearchLookUpEditCompany = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.CompanyBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms = New Global.WelneZo.DataSetUKForms()
        Me.SearchLookUpEdit3View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.EngID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SearchLookUpEdit2 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.EngineersBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colQualification = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDesigner = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsConstructor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsTestEngineer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsQualifiedSupervisors = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SearchLookUpEdit1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsCalibration = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDesign = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsConstruction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsTestInspection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CompanyTableAdapter = New Global.WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.EngineersTableAdapter = New Global.WelneZo.DataSetUKFormsTableAdapters.EngineersTableAdapter()
        Me.TextEditDescription = New DevExpress.XtraEditors.TextEdit()
        Label1 = New System.Windows.Forms.Label()
        AssetNoLabel = New System.Windows.Forms.Label()
        CalibratedDateLabel = New System.Windows.Forms.Label()
        CalibrationCertificateLabel = New System.Windows.Forms.Label()
        CalibrationExpirationDateLabel = New System.Windows.Forms.Label()
        IsMultiFunctionLabel = New System.Windows.Forms.Label()
        ManufacturerLabel = New System.Windows.Forms.Label()
        ModelLabel = New System.Windows.Forms.Label()
        MonthsForCalibrationLabel = New System.Windows.Forms.Label()
        SerialNoLabel = New System.Windows.Forms.Label()
        UseForContinuityLabel = New System.Windows.Forms.Label()
        UseForEarthingElectrodeLabel = New System.Windows.Forms.Label()
        UseForInsulationLabel = New System.Windows.Forms.Label()
        UseForRCDLabel = New System.Windows.Forms.Label()
        UseForZsLabel = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AssetNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalibratedDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalibratedDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalibrationCertificateTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalibrationExpirationDateTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsMultiFunctionCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ManufacturerTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ModelTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthsForCalibrationSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SerialNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseForContinuityCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseForEarthingElectrodeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseForInsulationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseForRCDCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseForZsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SearchLookUpEditCompany.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit3View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label1.Location = New System.Drawing.Point(-10, 346)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(639, 2)
        Label1.TabIndex = 35
        Label1.Text = "      "
        '
        'AssetNoLabel
        '
        AssetNoLabel.AutoSize = True
        AssetNoLabel.Location = New System.Drawing.Point(12, 119)
        AssetNoLabel.Name = "AssetNoLabel"
        AssetNoLabel.Size = New System.Drawing.Size(57, 15)
        AssetNoLabel.TabIndex = 35
        AssetNoLabel.Text = "Asset No:"
        '
        'CalibratedDateLabel
        '
        CalibratedDateLabel.AutoSize = True
        CalibratedDateLabel.Location = New System.Drawing.Point(11, 80)
        CalibratedDateLabel.Name = "CalibratedDateLabel"
        CalibratedDateLabel.Size = New System.Drawing.Size(91, 15)
        CalibratedDateLabel.TabIndex = 37
        CalibratedDateLabel.Text = "Calibrated Date:"
        '
        'CalibrationCertificateLabel
        '
        CalibrationCertificateLabel.AutoSize = True
        CalibrationCertificateLabel.Location = New System.Drawing.Point(11, 50)
        CalibrationCertificateLabel.Name = "CalibrationCertificateLabel"
        CalibrationCertificateLabel.Size = New System.Drawing.Size(64, 15)
        CalibrationCertificateLabel.TabIndex = 39
        CalibrationCertificateLabel.Text = "Certificate:"
        '
        'CalibrationExpirationDateLabel
        '
        CalibrationExpirationDateLabel.AutoSize = True
        CalibrationExpirationDateLabel.Location = New System.Drawing.Point(11, 132)
        CalibrationExpirationDateLabel.Name = "CalibrationExpirationDateLabel"
        CalibrationExpirationDateLabel.Size = New System.Drawing.Size(150, 15)
        CalibrationExpirationDateLabel.TabIndex = 45
        CalibrationExpirationDateLabel.Text = "Calibration Expiration Date:"
        '
        'IsMultiFunctionLabel
        '
        IsMultiFunctionLabel.AutoSize = True
        IsMultiFunctionLabel.Location = New System.Drawing.Point(12, 153)
        IsMultiFunctionLabel.Name = "IsMultiFunctionLabel"
        IsMultiFunctionLabel.Size = New System.Drawing.Size(99, 15)
        IsMultiFunctionLabel.TabIndex = 47
        IsMultiFunctionLabel.Text = "Is Multi Function:"
        '
        'ManufacturerLabel
        '
        ManufacturerLabel.AutoSize = True
        ManufacturerLabel.Location = New System.Drawing.Point(12, 41)
        ManufacturerLabel.Name = "ManufacturerLabel"
        ManufacturerLabel.Size = New System.Drawing.Size(82, 15)
        ManufacturerLabel.TabIndex = 49
        ManufacturerLabel.Text = "Manufacturer:"
        '
        'ModelLabel
        '
        ModelLabel.AutoSize = True
        ModelLabel.Location = New System.Drawing.Point(12, 67)
        ModelLabel.Name = "ModelLabel"
        ModelLabel.Size = New System.Drawing.Size(44, 15)
        ModelLabel.TabIndex = 51
        ModelLabel.Text = "Model:"
        '
        'MonthsForCalibrationLabel
        '
        MonthsForCalibrationLabel.AutoSize = True
        MonthsForCalibrationLabel.Location = New System.Drawing.Point(11, 106)
        MonthsForCalibrationLabel.Name = "MonthsForCalibrationLabel"
        MonthsForCalibrationLabel.Size = New System.Drawing.Size(159, 15)
        MonthsForCalibrationLabel.TabIndex = 53
        MonthsForCalibrationLabel.Text = "Months For Next Calibration:"
        '
        'SerialNoLabel
        '
        SerialNoLabel.AutoSize = True
        SerialNoLabel.Location = New System.Drawing.Point(12, 93)
        SerialNoLabel.Name = "SerialNoLabel"
        SerialNoLabel.Size = New System.Drawing.Size(57, 15)
        SerialNoLabel.TabIndex = 55
        SerialNoLabel.Text = "Serial No:"
        '
        'UseForContinuityLabel
        '
        UseForContinuityLabel.AutoSize = True
        UseForContinuityLabel.Location = New System.Drawing.Point(12, 178)
        UseForContinuityLabel.Name = "UseForContinuityLabel"
        UseForContinuityLabel.Size = New System.Drawing.Size(108, 15)
        UseForContinuityLabel.TabIndex = 57
        UseForContinuityLabel.Text = "Use For Continuity:"
        '
        'UseForEarthingElectrodeLabel
        '
        UseForEarthingElectrodeLabel.AutoSize = True
        UseForEarthingElectrodeLabel.Location = New System.Drawing.Point(12, 203)
        UseForEarthingElectrodeLabel.Name = "UseForEarthingElectrodeLabel"
        UseForEarthingElectrodeLabel.Size = New System.Drawing.Size(148, 15)
        UseForEarthingElectrodeLabel.TabIndex = 59
        UseForEarthingElectrodeLabel.Text = "Use For Earthing Electrode:"
        '
        'UseForInsulationLabel
        '
        UseForInsulationLabel.AutoSize = True
        UseForInsulationLabel.Location = New System.Drawing.Point(12, 228)
        UseForInsulationLabel.Name = "UseForInsulationLabel"
        UseForInsulationLabel.Size = New System.Drawing.Size(104, 15)
        UseForInsulationLabel.TabIndex = 61
        UseForInsulationLabel.Text = "Use For Insulation:"
        '
        'UseForRCDLabel
        '
        UseForRCDLabel.AutoSize = True
        UseForRCDLabel.Location = New System.Drawing.Point(12, 253)
        UseForRCDLabel.Name = "UseForRCDLabel"
        UseForRCDLabel.Size = New System.Drawing.Size(75, 15)
        UseForRCDLabel.TabIndex = 63
        UseForRCDLabel.Text = "Use For RCD:"
        '
        'UseForZsLabel
        '
        UseForZsLabel.AutoSize = True
        UseForZsLabel.Location = New System.Drawing.Point(12, 278)
        UseForZsLabel.Name = "UseForZsLabel"
        UseForZsLabel.Size = New System.Drawing.Size(64, 15)
        UseForZsLabel.TabIndex = 65
        UseForZsLabel.Text = "Use For Zs:"
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(11, 25)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(62, 15)
        Label7.TabIndex = 54
        Label7.Text = "Company:"
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(12, 15)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(70, 15)
        Label8.TabIndex = 68
        Label8.Text = "Description:"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(248, 357)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 22)
        Me.OK_Button.TabIndex = 18
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(321, 357)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 22)
        Me.Cancel_Button.TabIndex = 19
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
        'AssetNoTextEdit
        '
        Me.AssetNoTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Asset", True))
        Me.AssetNoTextEdit.Location = New System.Drawing.Point(165, 116)
        Me.AssetNoTextEdit.Name = "AssetNoTextEdit"
        Me.AssetNoTextEdit.Size = New System.Drawing.Size(447, 20)
        Me.AssetNoTextEdit.TabIndex = 4
        '
        'CalibratedDateDateEdit
        '
        Me.CalibratedDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "CalibrationDate", True))
        Me.CalibratedDateDateEdit.EditValue = Nothing
        Me.CalibratedDateDateEdit.Location = New System.Drawing.Point(173, 77)
        Me.CalibratedDateDateEdit.Name = "CalibratedDateDateEdit"
        Me.CalibratedDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CalibratedDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CalibratedDateDateEdit.Size = New System.Drawing.Size(91, 20)
        Me.CalibratedDateDateEdit.TabIndex = 15
        '
        'CalibrationCertificateTextEdit
        '
        Me.CalibrationCertificateTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "CalibrationCertificate", True))
        Me.CalibrationCertificateTextEdit.Location = New System.Drawing.Point(173, 47)
        Me.CalibrationCertificateTextEdit.Name = "CalibrationCertificateTextEdit"
        Me.CalibrationCertificateTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.CalibrationCertificateTextEdit.TabIndex = 12
        '
        'CalibrationExpirationDateTextEdit
        '
        Me.CalibrationExpirationDateTextEdit.Location = New System.Drawing.Point(173, 129)
        Me.CalibrationExpirationDateTextEdit.Name = "CalibrationExpirationDateTextEdit"
        Me.CalibrationExpirationDateTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CalibrationExpirationDateTextEdit.Properties.Appearance.Options.UseFont = True
        Me.CalibrationExpirationDateTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CalibrationExpirationDateTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CalibrationExpirationDateTextEdit.Properties.ReadOnly = True
        Me.CalibrationExpirationDateTextEdit.Size = New System.Drawing.Size(91, 20)
        Me.CalibrationExpirationDateTextEdit.TabIndex = 17
        '
        'IsMultiFunctionCheckEdit
        '
        Me.IsMultiFunctionCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsMultifunction", True))
        Me.IsMultiFunctionCheckEdit.Location = New System.Drawing.Point(165, 150)
        Me.IsMultiFunctionCheckEdit.Name = "IsMultiFunctionCheckEdit"
        Me.IsMultiFunctionCheckEdit.Properties.Caption = ""
        Me.IsMultiFunctionCheckEdit.Size = New System.Drawing.Size(32, 20)
        Me.IsMultiFunctionCheckEdit.TabIndex = 5
        '
        'ManufacturerTextEdit
        '
        Me.ManufacturerTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Manufacturer", True))
        Me.ManufacturerTextEdit.Location = New System.Drawing.Point(165, 38)
        Me.ManufacturerTextEdit.Name = "ManufacturerTextEdit"
        Me.ManufacturerTextEdit.Size = New System.Drawing.Size(447, 20)
        Me.ManufacturerTextEdit.TabIndex = 1
        '
        'ModelTextEdit
        '
        Me.ModelTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Model", True))
        Me.ModelTextEdit.Location = New System.Drawing.Point(165, 64)
        Me.ModelTextEdit.Name = "ModelTextEdit"
        Me.ModelTextEdit.Size = New System.Drawing.Size(447, 20)
        Me.ModelTextEdit.TabIndex = 2
        '
        'MonthsForCalibrationSpinEdit
        '
        Me.MonthsForCalibrationSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "MonthsForNextCalibration", True))
        Me.MonthsForCalibrationSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MonthsForCalibrationSpinEdit.Location = New System.Drawing.Point(173, 103)
        Me.MonthsForCalibrationSpinEdit.Name = "MonthsForCalibrationSpinEdit"
        Me.MonthsForCalibrationSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MonthsForCalibrationSpinEdit.Size = New System.Drawing.Size(91, 20)
        Me.MonthsForCalibrationSpinEdit.TabIndex = 16
        '
        'SerialNoTextEdit
        '
        Me.SerialNoTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Serial", True))
        Me.SerialNoTextEdit.Location = New System.Drawing.Point(165, 90)
        Me.SerialNoTextEdit.Name = "SerialNoTextEdit"
        Me.SerialNoTextEdit.Size = New System.Drawing.Size(447, 20)
        Me.SerialNoTextEdit.TabIndex = 3
        '
        'UseForContinuityCheckEdit
        '
        Me.UseForContinuityCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsContinuity", True))
        Me.UseForContinuityCheckEdit.Location = New System.Drawing.Point(165, 175)
        Me.UseForContinuityCheckEdit.Name = "UseForContinuityCheckEdit"
        Me.UseForContinuityCheckEdit.Properties.Caption = ""
        Me.UseForContinuityCheckEdit.Size = New System.Drawing.Size(32, 20)
        Me.UseForContinuityCheckEdit.TabIndex = 6
        '
        'UseForEarthingElectrodeCheckEdit
        '
        Me.UseForEarthingElectrodeCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsEarthingElectrode", True))
        Me.UseForEarthingElectrodeCheckEdit.Location = New System.Drawing.Point(165, 200)
        Me.UseForEarthingElectrodeCheckEdit.Name = "UseForEarthingElectrodeCheckEdit"
        Me.UseForEarthingElectrodeCheckEdit.Properties.Caption = ""
        Me.UseForEarthingElectrodeCheckEdit.Size = New System.Drawing.Size(32, 20)
        Me.UseForEarthingElectrodeCheckEdit.TabIndex = 7
        '
        'UseForInsulationCheckEdit
        '
        Me.UseForInsulationCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsInsulation", True))
        Me.UseForInsulationCheckEdit.Location = New System.Drawing.Point(165, 225)
        Me.UseForInsulationCheckEdit.Name = "UseForInsulationCheckEdit"
        Me.UseForInsulationCheckEdit.Properties.Caption = ""
        Me.UseForInsulationCheckEdit.Size = New System.Drawing.Size(32, 20)
        Me.UseForInsulationCheckEdit.TabIndex = 8
        '
        'UseForRCDCheckEdit
        '
        Me.UseForRCDCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsRCD", True))
        Me.UseForRCDCheckEdit.Location = New System.Drawing.Point(165, 250)
        Me.UseForRCDCheckEdit.Name = "UseForRCDCheckEdit"
        Me.UseForRCDCheckEdit.Properties.Caption = ""
        Me.UseForRCDCheckEdit.Size = New System.Drawing.Size(32, 20)
        Me.UseForRCDCheckEdit.TabIndex = 9
        '
        'UseForZsCheckEdit
        '
        Me.UseForZsCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "IsZs", True))
        Me.UseForZsCheckEdit.Location = New System.Drawing.Point(165, 275)
        Me.UseForZsCheckEdit.Name = "UseForZsCheckEdit"
        Me.UseForZsCheckEdit.Properties.Caption = ""
        Me.UseForZsCheckEdit.Size = New System.Drawing.Size(32, 20)
        Me.UseForZsCheckEdit.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditCompany)
        Me.GroupBox1.Controls.Add(Label7)
        Me.GroupBox1.Controls.Add(CalibrationCertificateLabel)
        Me.GroupBox1.Controls.Add(Me.MonthsForCalibrationSpinEdit)
        Me.GroupBox1.Controls.Add(CalibratedDateLabel)
        Me.GroupBox1.Controls.Add(MonthsForCalibrationLabel)
        Me.GroupBox1.Controls.Add(Me.CalibratedDateDateEdit)
        Me.GroupBox1.Controls.Add(Me.CalibrationExpirationDateTextEdit)
        Me.GroupBox1.Controls.Add(CalibrationExpirationDateLabel)
        Me.GroupBox1.Controls.Add(Me.CalibrationCertificateTextEdit)
        Me.GroupBox1.Location = New System.Drawing.Point(203, 153)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 163)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calibration"
        '
        'SearchLookUpEditCompany
        '
        Me.SearchLookUpEditCompany.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "CompanyID", True))
        Me.SearchLookUpEditCompany.Location = New System.Drawing.Point(173, 20)
        Me.SearchLookUpEditCompany.Name = "SearchLookUpEditCompany"
        Me.SearchLookUpEditCompany.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditCompany.Properties.DataSource = Me.CompanyBindingSource1
        Me.SearchLookUpEditCompany.Properties.DisplayMember = "Description"
        Me.SearchLookUpEditCompany.Properties.NullText = "Select a company..."
        Me.SearchLookUpEditCompany.Properties.PopupView = Me.SearchLookUpEdit3View
        Me.SearchLookUpEditCompany.Properties.ValueMember = "ID"
        Me.SearchLookUpEditCompany.Size = New System.Drawing.Size(221, 20)
        Me.SearchLookUpEditCompany.TabIndex = 55
        '
        'CompanyBindingSource1
        '
        Me.CompanyBindingSource1.DataMember = "Company"
        Me.CompanyBindingSource1.DataSource = Me.DataSetUKForms
        '
        'DataSetUKForms
        '
        Me.DataSetUKForms.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SearchLookUpEdit3View
        '
        Me.SearchLookUpEdit3View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription1, Me.colContactName1, Me.colTel2, Me.colMobile2})
        Me.SearchLookUpEdit3View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit3View.Name = "SearchLookUpEdit3View"
        Me.SearchLookUpEdit3View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit3View.OptionsView.ShowGroupPanel = False
        '
        'colDescription1
        '
        Me.colDescription1.FieldName = "Description"
        Me.colDescription1.Name = "colDescription1"
        Me.colDescription1.Visible = True
        Me.colDescription1.VisibleIndex = 0
        '
        'colContactName1
        '
        Me.colContactName1.FieldName = "ContactName"
        Me.colContactName1.Name = "colContactName1"
        Me.colContactName1.Visible = True
        Me.colContactName1.VisibleIndex = 1
        '
        'colTel2
        '
        Me.colTel2.FieldName = "Tel"
        Me.colTel2.Name = "colTel2"
        Me.colTel2.Visible = True
        Me.colTel2.VisibleIndex = 2
        '
        'colMobile2
        '
        Me.colMobile2.FieldName = "Mobile"
        Me.colMobile2.Name = "colMobile2"
        Me.colMobile2.Visible = True
        Me.colMobile2.VisibleIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.SearchLookUpEdit2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.SearchLookUpEdit1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 304)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(606, 156)
        Me.GroupBox2.TabIndex = 66
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Issue/Release to Engineers"
        Me.GroupBox2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(359, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Release date"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(432, 127)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(120, 23)
        Me.DateTimePicker2.TabIndex = 10
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(275, 124)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Release"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EngID, Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridView1.Location = New System.Drawing.Point(274, 15)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(326, 103)
        Me.DataGridView1.TabIndex = 8
        '
        'EngID
        '
        Me.EngID.HeaderText = "ID"
        Me.EngID.Name = "EngID"
        Me.EngID.ReadOnly = True
        Me.EngID.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Engineer"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.HeaderText = "Issued"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 65
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column3.HeaderText = "Released"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 65
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(268, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2, 134)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = " "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Issue date"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(69, 90)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(193, 23)
        Me.DateTimePicker1.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(68, 124)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Issue"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Engineer"
        '
        'SearchLookUpEdit2
        '
        Me.SearchLookUpEdit2.Location = New System.Drawing.Point(69, 61)
        Me.SearchLookUpEdit2.Name = "SearchLookUpEdit2"
        Me.SearchLookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit2.Properties.DataSource = Me.EngineersBindingSource
        Me.SearchLookUpEdit2.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEdit2.Properties.PopupView = Me.GridView1
        Me.SearchLookUpEdit2.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit2.Size = New System.Drawing.Size(193, 20)
        Me.SearchLookUpEdit2.TabIndex = 2
        '
        'EngineersBindingSource
        '
        Me.EngineersBindingSource.DataMember = "Engineers"
        Me.EngineersBindingSource.DataSource = Me.DataSetUKForms
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFullName, Me.colTitle, Me.colQualification, Me.colTel1, Me.colMobile1, Me.colIsDesigner, Me.colIsConstructor, Me.colIsTestEngineer, Me.colIsQualifiedSupervisors})
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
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
        Me.colQualification.FieldName = "Qualification"
        Me.colQualification.Name = "colQualification"
        Me.colQualification.Visible = True
        Me.colQualification.VisibleIndex = 2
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
        Me.colMobile1.Visible = True
        Me.colMobile1.VisibleIndex = 4
        '
        'colIsDesigner
        '
        Me.colIsDesigner.FieldName = "IsDesigner"
        Me.colIsDesigner.Name = "colIsDesigner"
        Me.colIsDesigner.Visible = True
        Me.colIsDesigner.VisibleIndex = 5
        '
        'colIsConstructor
        '
        Me.colIsConstructor.FieldName = "IsConstructor"
        Me.colIsConstructor.Name = "colIsConstructor"
        Me.colIsConstructor.Visible = True
        Me.colIsConstructor.VisibleIndex = 6
        '
        'colIsTestEngineer
        '
        Me.colIsTestEngineer.FieldName = "IsTestEngineer"
        Me.colIsTestEngineer.Name = "colIsTestEngineer"
        Me.colIsTestEngineer.Visible = True
        Me.colIsTestEngineer.VisibleIndex = 7
        '
        'colIsQualifiedSupervisors
        '
        Me.colIsQualifiedSupervisors.FieldName = "IsQualifiedSupervisors"
        Me.colIsQualifiedSupervisors.Name = "colIsQualifiedSupervisors"
        Me.colIsQualifiedSupervisors.Visible = True
        Me.colIsQualifiedSupervisors.VisibleIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Company"
        '
        'SearchLookUpEdit1
        '
        Me.SearchLookUpEdit1.Location = New System.Drawing.Point(69, 30)
        Me.SearchLookUpEdit1.Name = "SearchLookUpEdit1"
        Me.SearchLookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit1.Properties.DataSource = Me.CompanyBindingSource
        Me.SearchLookUpEdit1.Properties.DisplayMember = "Description"
        Me.SearchLookUpEdit1.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.SearchLookUpEdit1.Properties.ValueMember = "ID"
        Me.SearchLookUpEdit1.Size = New System.Drawing.Size(193, 20)
        Me.SearchLookUpEdit1.TabIndex = 0
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKForms
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescription, Me.colContactName, Me.colTel, Me.colMobile, Me.colEmail, Me.colIsCalibration, Me.colIsDesign, Me.colIsConstruction, Me.colIsTestInspection})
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
        Me.colMobile.Visible = True
        Me.colMobile.VisibleIndex = 3
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Visible = True
        Me.colEmail.VisibleIndex = 4
        '
        'colIsCalibration
        '
        Me.colIsCalibration.FieldName = "IsCalibration"
        Me.colIsCalibration.Name = "colIsCalibration"
        Me.colIsCalibration.Visible = True
        Me.colIsCalibration.VisibleIndex = 5
        '
        'colIsDesign
        '
        Me.colIsDesign.FieldName = "IsDesign"
        Me.colIsDesign.Name = "colIsDesign"
        Me.colIsDesign.Visible = True
        Me.colIsDesign.VisibleIndex = 6
        '
        'colIsConstruction
        '
        Me.colIsConstruction.FieldName = "IsConstruction"
        Me.colIsConstruction.Name = "colIsConstruction"
        Me.colIsConstruction.Visible = True
        Me.colIsConstruction.VisibleIndex = 7
        '
        'colIsTestInspection
        '
        Me.colIsTestInspection.FieldName = "IsTestInspection"
        Me.colIsTestInspection.Name = "colIsTestInspection"
        Me.colIsTestInspection.Visible = True
        Me.colIsTestInspection.VisibleIndex = 8
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'EngineersTableAdapter
        '
        Me.EngineersTableAdapter.ClearBeforeFill = True
        '
        'TextEditDescription
        '
        Me.TextEditDescription.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.BindingSource, "Description", True))
        Me.TextEditDescription.Location = New System.Drawing.Point(165, 12)
        Me.TextEditDescription.Name = "TextEditDescription"
        Me.TextEditDescription.Size = New System.Drawing.Size(447, 20)
        Me.TextEditDescription.TabIndex = 0
        '
        'TestInstrumentDeviceEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(620, 391)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.TextEditDescription)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(AssetNoLabel)
        Me.Controls.Add(Me.AssetNoTextEdit)
        Me.Controls.Add(IsMultiFunctionLabel)
        Me.Controls.Add(Me.IsMultiFunctionCheckEdit)
        Me.Controls.Add(ManufacturerLabel)
        Me.Controls.Add(Me.ManufacturerTextEdit)
        Me.Controls.Add(ModelLabel)
        Me.Controls.Add(Me.ModelTextEdit)
        Me.Controls.Add(SerialNoLabel)
        Me.Controls.Add(Me.SerialNoTextEdit)
        Me.Controls.Add(UseForContinuityLabel)
        Me.Controls.Add(Me.UseForContinuityCheckEdit)
        Me.Controls.Add(UseForEarthingElectrodeLabel)
        Me.Controls.Add(Me.UseForEarthingElectrodeCheckEdit)
        Me.Controls.Add(UseForInsulationLabel)
        Me.Controls.Add(Me.UseForInsulationCheckEdit)
        Me.Controls.Add(UseForRCDLabel)
        Me.Controls.Add(Me.UseForRCDCheckEdit)
        Me.Controls.Add(UseForZsLabel)
        Me.Controls.Add(Me.UseForZsCheckEdit)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TestInstrumentDeviceEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Test Instrument Device Editor"
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AssetNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalibratedDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalibratedDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalibrationCertificateTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalibrationExpirationDateTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsMultiFunctionCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ManufacturerTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ModelTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthsForCalibrationSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SerialNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseForContinuityCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseForEarthingElectrodeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseForInsulationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseForRCDCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseForZsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SearchLookUpEditCompany.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit3View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents AssetNoTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CalibratedDateDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents CalibrationCertificateTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CalibrationExpirationDateTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsMultiFunctionCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ManufacturerTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ModelTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MonthsForCalibrationSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SerialNoTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents UseForContinuityCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents UseForEarthingElectrodeCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents UseForInsulationCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents UseForRCDCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents UseForZsCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataSetUKForms As Global.WelneZo.DataSetUKForms
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEdit1 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CompanyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CompanyTableAdapter As DataSetUKFormsTableAdapters.CompanyTableAdapter
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEdit2 As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsCalibration As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsDesign As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsConstruction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsTestInspection As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents EngineersBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EngineersTableAdapter As DataSetUKFormsTableAdapters.EngineersTableAdapter
    Friend WithEvents colFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colQualification As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsDesigner As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsConstructor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsTestEngineer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsQualifiedSupervisors As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents EngID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SearchLookUpEditCompany As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents CompanyBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents SearchLookUpEdit3View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDescription1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TextEditDescription As DevExpress.XtraEditors.TextEdit
End Class
