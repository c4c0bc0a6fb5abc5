<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EngineerInstumets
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
        components = New System.ComponentModel.Container()
        Dim Label7 As Label
        Dim Label9 As Label
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        SearchLookUpEditMultifunction = New DevExpress.XtraEditors.SearchLookUpEdit()
        InstrumentBindingSource = New BindingSource(components)
        DataSetUKForms = New DataSetUKForms()
        SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        colManufacturer = New DevExpress.XtraGrid.Columns.GridColumn()
        colModel = New DevExpress.XtraGrid.Columns.GridColumn()
        colSerial = New DevExpress.XtraGrid.Columns.GridColumn()
        colAsset = New DevExpress.XtraGrid.Columns.GridColumn()
        Label1 = New Label()
        Label2 = New Label()
        SearchLookUpEditZs = New DevExpress.XtraEditors.SearchLookUpEdit()
        GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        colDescription1 = New DevExpress.XtraGrid.Columns.GridColumn()
        colManufacturer1 = New DevExpress.XtraGrid.Columns.GridColumn()
        colModel1 = New DevExpress.XtraGrid.Columns.GridColumn()
        colSerial1 = New DevExpress.XtraGrid.Columns.GridColumn()
        colAsset1 = New DevExpress.XtraGrid.Columns.GridColumn()
        SearchLookUpEditContinuity = New DevExpress.XtraEditors.SearchLookUpEdit()
        GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        colDescription2 = New DevExpress.XtraGrid.Columns.GridColumn()
        colManufacturer2 = New DevExpress.XtraGrid.Columns.GridColumn()
        colModel2 = New DevExpress.XtraGrid.Columns.GridColumn()
        colSerial2 = New DevExpress.XtraGrid.Columns.GridColumn()
        colAsset2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Label3 = New Label()
        SearchLookUpEditElectrode = New DevExpress.XtraEditors.SearchLookUpEdit()
        GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        colDescription3 = New DevExpress.XtraGrid.Columns.GridColumn()
        colManufacturer3 = New DevExpress.XtraGrid.Columns.GridColumn()
        colModel3 = New DevExpress.XtraGrid.Columns.GridColumn()
        colSerial3 = New DevExpress.XtraGrid.Columns.GridColumn()
        colAsset3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Label4 = New Label()
        SearchLookUpEditInsulation = New DevExpress.XtraEditors.SearchLookUpEdit()
        GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        colDescription4 = New DevExpress.XtraGrid.Columns.GridColumn()
        colManufacturer4 = New DevExpress.XtraGrid.Columns.GridColumn()
        colModel4 = New DevExpress.XtraGrid.Columns.GridColumn()
        colSerial4 = New DevExpress.XtraGrid.Columns.GridColumn()
        colAsset4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Label5 = New Label()
        SearchLookUpEditRCD = New DevExpress.XtraEditors.SearchLookUpEdit()
        GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        colDescription5 = New DevExpress.XtraGrid.Columns.GridColumn()
        colManufacturer5 = New DevExpress.XtraGrid.Columns.GridColumn()
        colModel5 = New DevExpress.XtraGrid.Columns.GridColumn()
        colSerial5 = New DevExpress.XtraGrid.Columns.GridColumn()
        colAsset5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Label6 = New Label()
        Button1 = New Button()
        Button2 = New Button()
        InstrumentTableAdapter = New DataSetUKFormsTableAdapters.InstrumentTableAdapter()
        Label8 = New Label()
        SearchLookUpEditEngineers = New DevExpress.XtraEditors.SearchLookUpEdit()
        EngineersBindingSource = New BindingSource(components)
        GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        colFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        colQualification = New DevExpress.XtraGrid.Columns.GridColumn()
        colTel = New DevExpress.XtraGrid.Columns.GridColumn()
        colMobile = New DevExpress.XtraGrid.Columns.GridColumn()
        EngineersTableAdapter = New DataSetUKFormsTableAdapters.EngineersTableAdapter()
        Label7 = New Label()
        Label9 = New Label()
        TableLayoutPanel1.SuspendLayout()
        CType(SearchLookUpEditMultifunction.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(InstrumentBindingSource, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataSetUKForms, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEdit1View, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEditZs.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView1, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEditContinuity.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView2, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEditElectrode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView3, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEditInsulation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView4, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEditRCD.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView5, ComponentModel.ISupportInitialize).BeginInit()
        CType(SearchLookUpEditEngineers.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(EngineersBindingSource, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView6, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label7.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        Label7.Location = New Point(0, 360)
        Label7.Name = "Label7"
        Label7.Size = New Size(513, 2)
        Label7.TabIndex = 36
        Label7.Text = "      "
        ' 
        ' Label9
        ' 
        Label9.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label9.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        Label9.Location = New Point(0, 52)
        Label9.Name = "Label9"
        Label9.Size = New Size(513, 2)
        Label9.TabIndex = 41
        Label9.Text = "      "
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(191, 370)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(146, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.Location = New Point(3, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(67, 23)
        OK_Button.TabIndex = 0
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(76, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(67, 23)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' SearchLookUpEditMultifunction
        ' 
        SearchLookUpEditMultifunction.Location = New Point(159, 72)
        SearchLookUpEditMultifunction.Name = "SearchLookUpEditMultifunction"
        SearchLookUpEditMultifunction.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditMultifunction.Properties.DataSource = InstrumentBindingSource
        SearchLookUpEditMultifunction.Properties.DisplayMember = "Description"
        SearchLookUpEditMultifunction.Properties.NullText = "Select a device..."
        SearchLookUpEditMultifunction.Properties.PopupView = SearchLookUpEdit1View
        SearchLookUpEditMultifunction.Properties.ValueMember = "ID"
        SearchLookUpEditMultifunction.Size = New Size(346, 20)
        SearchLookUpEditMultifunction.TabIndex = 1
        ' 
        ' InstrumentBindingSource
        ' 
        InstrumentBindingSource.DataMember = "Instrument"
        InstrumentBindingSource.DataSource = DataSetUKForms
        ' 
        ' DataSetUKForms
        ' 
        DataSetUKForms.DataSetName = "DataSetUKForms"
        DataSetUKForms.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        DataSetUKForms.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        ' 
        ' SearchLookUpEdit1View
        ' 
        SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colDescription, colManufacturer, colModel, colSerial, colAsset})
        SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        ' 
        ' colDescription
        ' 
        colDescription.FieldName = "Description"
        colDescription.Name = "colDescription"
        colDescription.Visible = True
        colDescription.VisibleIndex = 0
        ' 
        ' colManufacturer
        ' 
        colManufacturer.FieldName = "Manufacturer"
        colManufacturer.Name = "colManufacturer"
        colManufacturer.Visible = True
        colManufacturer.VisibleIndex = 1
        ' 
        ' colModel
        ' 
        colModel.FieldName = "Model"
        colModel.Name = "colModel"
        colModel.Visible = True
        colModel.VisibleIndex = 2
        ' 
        ' colSerial
        ' 
        colSerial.FieldName = "Serial"
        colSerial.Name = "colSerial"
        colSerial.Visible = True
        colSerial.VisibleIndex = 3
        ' 
        ' colAsset
        ' 
        colAsset.FieldName = "Asset"
        colAsset.Name = "colAsset"
        colAsset.Visible = True
        colAsset.VisibleIndex = 4
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(8, 75)
        Label1.Name = "Label1"
        Label1.Size = New Size(80, 15)
        Label1.TabIndex = 2
        Label1.Text = "Multifunction"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(8, 118)
        Label2.Name = "Label2"
        Label2.Size = New Size(41, 15)
        Label2.TabIndex = 3
        Label2.Text = "Zs test"
        ' 
        ' SearchLookUpEditZs
        ' 
        SearchLookUpEditZs.Location = New Point(159, 115)
        SearchLookUpEditZs.Name = "SearchLookUpEditZs"
        SearchLookUpEditZs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditZs.Properties.DataSource = InstrumentBindingSource
        SearchLookUpEditZs.Properties.DisplayMember = "Description"
        SearchLookUpEditZs.Properties.NullText = "Select a device..."
        SearchLookUpEditZs.Properties.PopupView = GridView1
        SearchLookUpEditZs.Properties.ValueMember = "ID"
        SearchLookUpEditZs.Size = New Size(346, 20)
        SearchLookUpEditZs.TabIndex = 4
        ' 
        ' GridView1
        ' 
        GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colDescription1, colManufacturer1, colModel1, colSerial1, colAsset1})
        GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView1.Name = "GridView1"
        GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView1.OptionsView.ShowGroupPanel = False
        ' 
        ' colDescription1
        ' 
        colDescription1.FieldName = "Description"
        colDescription1.Name = "colDescription1"
        colDescription1.Visible = True
        colDescription1.VisibleIndex = 0
        ' 
        ' colManufacturer1
        ' 
        colManufacturer1.FieldName = "Manufacturer"
        colManufacturer1.Name = "colManufacturer1"
        colManufacturer1.Visible = True
        colManufacturer1.VisibleIndex = 1
        ' 
        ' colModel1
        ' 
        colModel1.FieldName = "Model"
        colModel1.Name = "colModel1"
        colModel1.Visible = True
        colModel1.VisibleIndex = 2
        ' 
        ' colSerial1
        ' 
        colSerial1.FieldName = "Serial"
        colSerial1.Name = "colSerial1"
        colSerial1.Visible = True
        colSerial1.VisibleIndex = 3
        ' 
        ' colAsset1
        ' 
        colAsset1.FieldName = "Asset"
        colAsset1.Name = "colAsset1"
        colAsset1.Visible = True
        colAsset1.VisibleIndex = 4
        ' 
        ' SearchLookUpEditContinuity
        ' 
        SearchLookUpEditContinuity.Location = New Point(159, 154)
        SearchLookUpEditContinuity.Name = "SearchLookUpEditContinuity"
        SearchLookUpEditContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditContinuity.Properties.DataSource = InstrumentBindingSource
        SearchLookUpEditContinuity.Properties.DisplayMember = "Description"
        SearchLookUpEditContinuity.Properties.NullText = "Select a device..."
        SearchLookUpEditContinuity.Properties.PopupView = GridView2
        SearchLookUpEditContinuity.Properties.ValueMember = "ID"
        SearchLookUpEditContinuity.Size = New Size(346, 20)
        SearchLookUpEditContinuity.TabIndex = 6
        ' 
        ' GridView2
        ' 
        GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colDescription2, colManufacturer2, colModel2, colSerial2, colAsset2})
        GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView2.Name = "GridView2"
        GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView2.OptionsView.ShowGroupPanel = False
        ' 
        ' colDescription2
        ' 
        colDescription2.FieldName = "Description"
        colDescription2.Name = "colDescription2"
        colDescription2.Visible = True
        colDescription2.VisibleIndex = 0
        ' 
        ' colManufacturer2
        ' 
        colManufacturer2.FieldName = "Manufacturer"
        colManufacturer2.Name = "colManufacturer2"
        colManufacturer2.Visible = True
        colManufacturer2.VisibleIndex = 1
        ' 
        ' colModel2
        ' 
        colModel2.FieldName = "Model"
        colModel2.Name = "colModel2"
        colModel2.Visible = True
        colModel2.VisibleIndex = 2
        ' 
        ' colSerial2
        ' 
        colSerial2.FieldName = "Serial"
        colSerial2.Name = "colSerial2"
        colSerial2.Visible = True
        colSerial2.VisibleIndex = 3
        ' 
        ' colAsset2
        ' 
        colAsset2.FieldName = "Asset"
        colAsset2.Name = "colAsset2"
        colAsset2.Visible = True
        colAsset2.VisibleIndex = 4
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(8, 157)
        Label3.Name = "Label3"
        Label3.Size = New Size(85, 15)
        Label3.TabIndex = 5
        Label3.Text = "Continuity test"
        ' 
        ' SearchLookUpEditElectrode
        ' 
        SearchLookUpEditElectrode.Location = New Point(159, 196)
        SearchLookUpEditElectrode.Name = "SearchLookUpEditElectrode"
        SearchLookUpEditElectrode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditElectrode.Properties.DataSource = InstrumentBindingSource
        SearchLookUpEditElectrode.Properties.DisplayMember = "Description"
        SearchLookUpEditElectrode.Properties.NullText = "Select a device..."
        SearchLookUpEditElectrode.Properties.PopupView = GridView3
        SearchLookUpEditElectrode.Properties.ValueMember = "ID"
        SearchLookUpEditElectrode.Size = New Size(346, 20)
        SearchLookUpEditElectrode.TabIndex = 8
        ' 
        ' GridView3
        ' 
        GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colDescription3, colManufacturer3, colModel3, colSerial3, colAsset3})
        GridView3.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView3.Name = "GridView3"
        GridView3.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView3.OptionsView.ShowGroupPanel = False
        ' 
        ' colDescription3
        ' 
        colDescription3.FieldName = "Description"
        colDescription3.Name = "colDescription3"
        colDescription3.Visible = True
        colDescription3.VisibleIndex = 0
        ' 
        ' colManufacturer3
        ' 
        colManufacturer3.FieldName = "Manufacturer"
        colManufacturer3.Name = "colManufacturer3"
        colManufacturer3.Visible = True
        colManufacturer3.VisibleIndex = 1
        ' 
        ' colModel3
        ' 
        colModel3.FieldName = "Model"
        colModel3.Name = "colModel3"
        colModel3.Visible = True
        colModel3.VisibleIndex = 2
        ' 
        ' colSerial3
        ' 
        colSerial3.FieldName = "Serial"
        colSerial3.Name = "colSerial3"
        colSerial3.Visible = True
        colSerial3.VisibleIndex = 3
        ' 
        ' colAsset3
        ' 
        colAsset3.FieldName = "Asset"
        colAsset3.Name = "colAsset3"
        colAsset3.Visible = True
        colAsset3.VisibleIndex = 4
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(8, 199)
        Label4.Name = "Label4"
        Label4.Size = New Size(125, 15)
        Label4.TabIndex = 7
        Label4.Text = "Earthing electrode test"
        ' 
        ' SearchLookUpEditInsulation
        ' 
        SearchLookUpEditInsulation.Location = New Point(159, 236)
        SearchLookUpEditInsulation.Name = "SearchLookUpEditInsulation"
        SearchLookUpEditInsulation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditInsulation.Properties.DataSource = InstrumentBindingSource
        SearchLookUpEditInsulation.Properties.DisplayMember = "Description"
        SearchLookUpEditInsulation.Properties.NullText = "Select a device..."
        SearchLookUpEditInsulation.Properties.PopupView = GridView4
        SearchLookUpEditInsulation.Properties.ValueMember = "ID"
        SearchLookUpEditInsulation.Size = New Size(346, 20)
        SearchLookUpEditInsulation.TabIndex = 10
        ' 
        ' GridView4
        ' 
        GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colDescription4, colManufacturer4, colModel4, colSerial4, colAsset4})
        GridView4.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView4.Name = "GridView4"
        GridView4.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView4.OptionsView.ShowGroupPanel = False
        ' 
        ' colDescription4
        ' 
        colDescription4.FieldName = "Description"
        colDescription4.Name = "colDescription4"
        colDescription4.Visible = True
        colDescription4.VisibleIndex = 0
        ' 
        ' colManufacturer4
        ' 
        colManufacturer4.FieldName = "Manufacturer"
        colManufacturer4.Name = "colManufacturer4"
        colManufacturer4.Visible = True
        colManufacturer4.VisibleIndex = 1
        ' 
        ' colModel4
        ' 
        colModel4.FieldName = "Model"
        colModel4.Name = "colModel4"
        colModel4.Visible = True
        colModel4.VisibleIndex = 2
        ' 
        ' colSerial4
        ' 
        colSerial4.FieldName = "Serial"
        colSerial4.Name = "colSerial4"
        colSerial4.Visible = True
        colSerial4.VisibleIndex = 3
        ' 
        ' colAsset4
        ' 
        colAsset4.FieldName = "Asset"
        colAsset4.Name = "colAsset4"
        colAsset4.Visible = True
        colAsset4.VisibleIndex = 4
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(8, 239)
        Label5.Name = "Label5"
        Label5.Size = New Size(136, 15)
        Label5.TabIndex = 9
        Label5.Text = "Insulation resistance test"
        ' 
        ' SearchLookUpEditRCD
        ' 
        SearchLookUpEditRCD.Location = New Point(159, 277)
        SearchLookUpEditRCD.Name = "SearchLookUpEditRCD"
        SearchLookUpEditRCD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditRCD.Properties.DataSource = InstrumentBindingSource
        SearchLookUpEditRCD.Properties.DisplayMember = "Description"
        SearchLookUpEditRCD.Properties.NullText = "Select a device..."
        SearchLookUpEditRCD.Properties.PopupView = GridView5
        SearchLookUpEditRCD.Properties.ValueMember = "ID"
        SearchLookUpEditRCD.Size = New Size(346, 20)
        SearchLookUpEditRCD.TabIndex = 12
        ' 
        ' GridView5
        ' 
        GridView5.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colDescription5, colManufacturer5, colModel5, colSerial5, colAsset5})
        GridView5.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView5.Name = "GridView5"
        GridView5.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView5.OptionsView.ShowGroupPanel = False
        ' 
        ' colDescription5
        ' 
        colDescription5.FieldName = "Description"
        colDescription5.Name = "colDescription5"
        colDescription5.Visible = True
        colDescription5.VisibleIndex = 0
        ' 
        ' colManufacturer5
        ' 
        colManufacturer5.FieldName = "Manufacturer"
        colManufacturer5.Name = "colManufacturer5"
        colManufacturer5.Visible = True
        colManufacturer5.VisibleIndex = 1
        ' 
        ' colModel5
        ' 
        colModel5.FieldName = "Model"
        colModel5.Name = "colModel5"
        colModel5.Visible = True
        colModel5.VisibleIndex = 2
        ' 
        ' colSerial5
        ' 
        colSerial5.FieldName = "Serial"
        colSerial5.Name = "colSerial5"
        colSerial5.Visible = True
        colSerial5.VisibleIndex = 3
        ' 
        ' colAsset5
        ' 
        colAsset5.FieldName = "Asset"
        colAsset5.Name = "colAsset5"
        colAsset5.Visible = True
        colAsset5.VisibleIndex = 4
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(11, 280)
        Label6.Name = "Label6"
        Label6.Size = New Size(52, 15)
        Label6.TabIndex = 11
        Label6.Text = "RCD test"
        ' 
        ' Button1
        ' 
        Button1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Button1.Location = New Point(405, 322)
        Button1.Name = "Button1"
        Button1.Size = New Size(100, 23)
        Button1.TabIndex = 37
        Button1.Text = "All instruments..."
        Button1.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Button2.Location = New Point(159, 322)
        Button2.Name = "Button2"
        Button2.Size = New Size(126, 23)
        Button2.TabIndex = 38
        Button2.Text = "Set settings defaults"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' InstrumentTableAdapter
        ' 
        InstrumentTableAdapter.ClearBeforeFill = True
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(8, 15)
        Label8.Name = "Label8"
        Label8.Size = New Size(53, 15)
        Label8.TabIndex = 40
        Label8.Text = "Engineer"
        ' 
        ' SearchLookUpEditEngineers
        ' 
        SearchLookUpEditEngineers.Location = New Point(159, 12)
        SearchLookUpEditEngineers.Name = "SearchLookUpEditEngineers"
        SearchLookUpEditEngineers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        SearchLookUpEditEngineers.Properties.DataSource = EngineersBindingSource
        SearchLookUpEditEngineers.Properties.DisplayMember = "FullName"
        SearchLookUpEditEngineers.Properties.NullText = "Select engineer..."
        SearchLookUpEditEngineers.Properties.PopupView = GridView6
        SearchLookUpEditEngineers.Properties.ValueMember = "ID"
        SearchLookUpEditEngineers.Size = New Size(346, 20)
        SearchLookUpEditEngineers.TabIndex = 39
        ' 
        ' EngineersBindingSource
        ' 
        EngineersBindingSource.DataMember = "Engineers"
        EngineersBindingSource.DataSource = DataSetUKForms
        ' 
        ' GridView6
        ' 
        GridView6.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colFullName, colTitle, colQualification, colTel, colMobile})
        GridView6.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView6.Name = "GridView6"
        GridView6.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView6.OptionsView.ShowGroupPanel = False
        ' 
        ' colFullName
        ' 
        colFullName.FieldName = "FullName"
        colFullName.Name = "colFullName"
        colFullName.Visible = True
        colFullName.VisibleIndex = 0
        ' 
        ' colTitle
        ' 
        colTitle.FieldName = "Title"
        colTitle.Name = "colTitle"
        colTitle.Visible = True
        colTitle.VisibleIndex = 1
        ' 
        ' colQualification
        ' 
        colQualification.FieldName = "Qualification"
        colQualification.Name = "colQualification"
        colQualification.Visible = True
        colQualification.VisibleIndex = 2
        ' 
        ' colTel
        ' 
        colTel.FieldName = "Tel"
        colTel.Name = "colTel"
        colTel.Visible = True
        colTel.VisibleIndex = 3
        ' 
        ' colMobile
        ' 
        colMobile.FieldName = "Mobile"
        colMobile.Name = "colMobile"
        colMobile.Visible = True
        colMobile.VisibleIndex = 4
        ' 
        ' EngineersTableAdapter
        ' 
        EngineersTableAdapter.ClearBeforeFill = True
        ' 
        ' EngineerInstumets
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = Cancel_Button
        ClientSize = New Size(513, 405)
        Controls.Add(Label9)
        Controls.Add(Label8)
        Controls.Add(SearchLookUpEditEngineers)
        Controls.Add(Button2)
        Controls.Add(Button1)
        Controls.Add(Label7)
        Controls.Add(SearchLookUpEditRCD)
        Controls.Add(Label6)
        Controls.Add(SearchLookUpEditInsulation)
        Controls.Add(Label5)
        Controls.Add(SearchLookUpEditElectrode)
        Controls.Add(Label4)
        Controls.Add(SearchLookUpEditContinuity)
        Controls.Add(Label3)
        Controls.Add(SearchLookUpEditZs)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(SearchLookUpEditMultifunction)
        Controls.Add(TableLayoutPanel1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "EngineerInstumets"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Default Engineer Instuments"
        TableLayoutPanel1.ResumeLayout(False)
        CType(SearchLookUpEditMultifunction.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(InstrumentBindingSource, ComponentModel.ISupportInitialize).EndInit()
        CType(DataSetUKForms, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEdit1View, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEditZs.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView1, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEditContinuity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView2, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEditElectrode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView3, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEditInsulation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView4, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEditRCD.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView5, ComponentModel.ISupportInitialize).EndInit()
        CType(SearchLookUpEditEngineers.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(EngineersBindingSource, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView6, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents SearchLookUpEditMultifunction As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DataSetUKForms As DataSetUKForms
    Friend WithEvents InstrumentBindingSource As BindingSource
    Friend WithEvents InstrumentTableAdapter As DataSetUKFormsTableAdapters.InstrumentTableAdapter
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents SearchLookUpEditZs As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SearchLookUpEditContinuity As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label3 As Label
    Friend WithEvents SearchLookUpEditElectrode As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label4 As Label
    Friend WithEvents SearchLookUpEditInsulation As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label5 As Label
    Friend WithEvents SearchLookUpEditRCD As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView5 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label6 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colManufacturer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colManufacturer1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colManufacturer2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colManufacturer3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colManufacturer4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colManufacturer5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label8 As Label
    Friend WithEvents SearchLookUpEditEngineers As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView6 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents EngineersBindingSource As BindingSource
    Friend WithEvents EngineersTableAdapter As DataSetUKFormsTableAdapters.EngineersTableAdapter
    Friend WithEvents colFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colQualification As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobile As DevExpress.XtraGrid.Columns.GridColumn
End Class
