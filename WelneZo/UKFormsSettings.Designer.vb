Partial Class UKFormsSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ColorPickEdit = New DevExpress.XtraEditors.ColorPickEdit()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ColorPickEditFA = New DevExpress.XtraEditors.ColorPickEdit()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ColorPickEditEL = New DevExpress.XtraEditors.ColorPickEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.ButtonGBLogoClear = New System.Windows.Forms.Button()
        Me.ButtonGBLogo = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CertificateNumberingSettings1 = New WelneZo.CertificateNumberingSettings()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBoxOneEngineer = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditQualifiedSupervisor = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView7 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn56 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn57 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn58 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn59 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn60 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn61 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn62 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditTestInspection2 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn45 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn46 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn47 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn48 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn49 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn50 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn51 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditTestInspection1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn34 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn35 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn36 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn37 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn38 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn39 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn40 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditConstruction = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn23 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn24 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn25 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn26 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn27 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn28 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn29 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditDesign2 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn14 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn17 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn18 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditDesign1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SearchLookUpEditDefaultCompany = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.CompanyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetUKForms = New WelneZo.DataSetUKForms()
        Me.SearchLookUpEdit4View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescription1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactName2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTel3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobile3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsCalibration = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDesign = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsConstruction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsTestInspection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditDefaultEngineer = New DevExpress.XtraEditors.SearchLookUpEdit()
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
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SearchLookUpEditRCD = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView8 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn19 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn20 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditInsulation = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn21 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn22 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditElectrode = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView10 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn30 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn31 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn32 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditContinuity = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView11 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn41 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn42 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn43 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn44 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditZs = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView12 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn52 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn53 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn54 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn55 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditMultifunction = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colManufacturer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colModel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSerial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAsset = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.CheckBoxNoPrintExcNotTested = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseAdjustable = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCPCItemised = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMaxZsAt80 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenericZs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUSETP = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeTypeFromBSEN = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBoxExcludePrefix = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBoxRCD2values = New System.Windows.Forms.CheckBox()
        Me.ComboBoxTestVoltage = New System.Windows.Forms.ComboBox()
        Me.TextBoxExDefaultInsulation = New ElectricalOMCommon.TextBoxEx()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ComboBoxEmptyFields = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ComboBoxEmptyText = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBoxColorObservationCodes = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBoxDefaultSetNextInspectionDate = New System.Windows.Forms.CheckBox()
        Me.TextEditNextInspectionYears = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabPageDataBase = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CompanyTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.CompanyTableAdapter()
        Me.EngineersTableAdapter = New WelneZo.DataSetUKFormsTableAdapters.EngineersTableAdapter()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ColorPickEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorPickEditFA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorPickEditEL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SearchLookUpEditQualifiedSupervisor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditTestInspection2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditTestInspection1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditConstruction.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditDesign2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditDesign1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditDefaultCompany.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit4View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditDefaultEngineer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.SearchLookUpEditRCD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditInsulation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditElectrode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditContinuity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditZs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditMultifunction.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.ComboBoxEmptyFields.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEmptyText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNextInspectionYears.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TabPageDataBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(225, 467)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(313, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OK_Button.Location = New System.Drawing.Point(44, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Location = New System.Drawing.Point(201, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPageDataBase)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(741, 449)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(733, 421)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Governing body"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ColorPickEdit)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.ColorPickEditFA)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.ColorPickEditEL)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(33, 191)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(652, 140)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Default certificate colours"
        '
        'ColorPickEdit
        '
        Me.ColorPickEdit.EditValue = System.Drawing.Color.Empty
        Me.ColorPickEdit.Location = New System.Drawing.Point(225, 31)
        Me.ColorPickEdit.Name = "ColorPickEdit"
        Me.ColorPickEdit.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ColorPickEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColorPickEdit.Size = New System.Drawing.Size(130, 20)
        Me.ColorPickEdit.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(17, 111)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(113, 15)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Emergency Lighting"
        '
        'ColorPickEditFA
        '
        Me.ColorPickEditFA.EditValue = System.Drawing.Color.Empty
        Me.ColorPickEditFA.Location = New System.Drawing.Point(225, 69)
        Me.ColorPickEditFA.Name = "ColorPickEditFA"
        Me.ColorPickEditFA.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ColorPickEditFA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColorPickEditFA.Size = New System.Drawing.Size(130, 20)
        Me.ColorPickEditFA.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(17, 72)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 15)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Fire Alarm"
        '
        'ColorPickEditEL
        '
        Me.ColorPickEditEL.EditValue = System.Drawing.Color.Empty
        Me.ColorPickEditEL.Location = New System.Drawing.Point(225, 104)
        Me.ColorPickEditEL.Name = "ColorPickEditEL"
        Me.ColorPickEditEL.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ColorPickEditEL.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColorPickEditEL.Size = New System.Drawing.Size(130, 20)
        Me.ColorPickEditEL.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "BS7671 - Electrical"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBoxLogo)
        Me.GroupBox2.Controls.Add(Me.ButtonGBLogoClear)
        Me.GroupBox2.Controls.Add(Me.ButtonGBLogo)
        Me.GroupBox2.Location = New System.Drawing.Point(31, 36)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(654, 105)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Governing body logo"
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLogo.Location = New System.Drawing.Point(6, 19)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(152, 78)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLogo.TabIndex = 1
        Me.PictureBoxLogo.TabStop = False
        '
        'ButtonGBLogoClear
        '
        Me.ButtonGBLogoClear.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonGBLogoClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonGBLogoClear.Location = New System.Drawing.Point(587, 74)
        Me.ButtonGBLogoClear.Name = "ButtonGBLogoClear"
        Me.ButtonGBLogoClear.Size = New System.Drawing.Size(61, 23)
        Me.ButtonGBLogoClear.TabIndex = 5
        Me.ButtonGBLogoClear.Text = "Remove"
        Me.ButtonGBLogoClear.UseVisualStyleBackColor = False
        '
        'ButtonGBLogo
        '
        Me.ButtonGBLogo.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonGBLogo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonGBLogo.Location = New System.Drawing.Point(164, 74)
        Me.ButtonGBLogo.Name = "ButtonGBLogo"
        Me.ButtonGBLogo.Size = New System.Drawing.Size(61, 23)
        Me.ButtonGBLogo.TabIndex = 4
        Me.ButtonGBLogo.Text = "Browse..."
        Me.ButtonGBLogo.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CertificateNumberingSettings1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(733, 421)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Numbering"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CertificateNumberingSettings1
        '
        Me.CertificateNumberingSettings1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CertificateNumberingSettings1.Location = New System.Drawing.Point(25, 18)
        Me.CertificateNumberingSettings1.Name = "CertificateNumberingSettings1"
        Me.CertificateNumberingSettings1.Size = New System.Drawing.Size(687, 397)
        Me.CertificateNumberingSettings1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBoxOneEngineer)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.SearchLookUpEditDefaultCompany)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.SearchLookUpEditDefaultEngineer)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(733, 421)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Defaults Engineers"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckBoxOneEngineer
        '
        Me.CheckBoxOneEngineer.AutoSize = True
        Me.CheckBoxOneEngineer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxOneEngineer.Location = New System.Drawing.Point(201, 93)
        Me.CheckBoxOneEngineer.Name = "CheckBoxOneEngineer"
        Me.CheckBoxOneEngineer.Size = New System.Drawing.Size(128, 19)
        Me.CheckBoxOneEngineer.TabIndex = 31
        Me.CheckBoxOneEngineer.Text = "One Engineer in EIC"
        Me.CheckBoxOneEngineer.UseVisualStyleBackColor = True
        Me.CheckBoxOneEngineer.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditQualifiedSupervisor)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditTestInspection2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditTestInspection1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditConstruction)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditDesign2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditDesign1)
        Me.GroupBox1.Location = New System.Drawing.Point(78, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(572, 242)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Default Engineers"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 15)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Qualified Supervisor"
        '
        'SearchLookUpEditQualifiedSupervisor
        '
        Me.SearchLookUpEditQualifiedSupervisor.Location = New System.Drawing.Point(161, 201)
        Me.SearchLookUpEditQualifiedSupervisor.Name = "SearchLookUpEditQualifiedSupervisor"
        Me.SearchLookUpEditQualifiedSupervisor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditQualifiedSupervisor.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditQualifiedSupervisor.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditQualifiedSupervisor.Properties.PopupView = Me.GridView7
        Me.SearchLookUpEditQualifiedSupervisor.Properties.ValueMember = "ID"
        Me.SearchLookUpEditQualifiedSupervisor.Size = New System.Drawing.Size(379, 20)
        Me.SearchLookUpEditQualifiedSupervisor.TabIndex = 36
        '
        'GridView7
        '
        Me.GridView7.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn56, Me.GridColumn57, Me.GridColumn58, Me.GridColumn59, Me.GridColumn60, Me.GridColumn61, Me.GridColumn62})
        Me.GridView7.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView7.Name = "GridView7"
        Me.GridView7.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView7.OptionsView.ShowGroupPanel = False
        '
        'GridColumn56
        '
        Me.GridColumn56.FieldName = "FullName"
        Me.GridColumn56.Name = "GridColumn56"
        Me.GridColumn56.Visible = True
        Me.GridColumn56.VisibleIndex = 0
        '
        'GridColumn57
        '
        Me.GridColumn57.FieldName = "Title"
        Me.GridColumn57.Name = "GridColumn57"
        Me.GridColumn57.Visible = True
        Me.GridColumn57.VisibleIndex = 1
        '
        'GridColumn58
        '
        Me.GridColumn58.FieldName = "Qualification"
        Me.GridColumn58.Name = "GridColumn58"
        Me.GridColumn58.Visible = True
        Me.GridColumn58.VisibleIndex = 2
        '
        'GridColumn59
        '
        Me.GridColumn59.FieldName = "Email"
        Me.GridColumn59.Name = "GridColumn59"
        Me.GridColumn59.Visible = True
        Me.GridColumn59.VisibleIndex = 3
        '
        'GridColumn60
        '
        Me.GridColumn60.FieldName = "Tel"
        Me.GridColumn60.Name = "GridColumn60"
        Me.GridColumn60.Visible = True
        Me.GridColumn60.VisibleIndex = 4
        '
        'GridColumn61
        '
        Me.GridColumn61.FieldName = "Mobile"
        Me.GridColumn61.Name = "GridColumn61"
        Me.GridColumn61.Visible = True
        Me.GridColumn61.VisibleIndex = 5
        '
        'GridColumn62
        '
        Me.GridColumn62.FieldName = "RegistrationNo"
        Me.GridColumn62.Name = "GridColumn62"
        Me.GridColumn62.Visible = True
        Me.GridColumn62.VisibleIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 161)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 15)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Test/Inspection 2"
        '
        'SearchLookUpEditTestInspection2
        '
        Me.SearchLookUpEditTestInspection2.Location = New System.Drawing.Point(161, 158)
        Me.SearchLookUpEditTestInspection2.Name = "SearchLookUpEditTestInspection2"
        Me.SearchLookUpEditTestInspection2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditTestInspection2.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditTestInspection2.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditTestInspection2.Properties.PopupView = Me.GridView6
        Me.SearchLookUpEditTestInspection2.Properties.ValueMember = "ID"
        Me.SearchLookUpEditTestInspection2.Size = New System.Drawing.Size(379, 20)
        Me.SearchLookUpEditTestInspection2.TabIndex = 34
        '
        'GridView6
        '
        Me.GridView6.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn45, Me.GridColumn46, Me.GridColumn47, Me.GridColumn48, Me.GridColumn49, Me.GridColumn50, Me.GridColumn51})
        Me.GridView6.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView6.Name = "GridView6"
        Me.GridView6.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView6.OptionsView.ShowGroupPanel = False
        '
        'GridColumn45
        '
        Me.GridColumn45.FieldName = "FullName"
        Me.GridColumn45.Name = "GridColumn45"
        Me.GridColumn45.Visible = True
        Me.GridColumn45.VisibleIndex = 0
        '
        'GridColumn46
        '
        Me.GridColumn46.FieldName = "Title"
        Me.GridColumn46.Name = "GridColumn46"
        Me.GridColumn46.Visible = True
        Me.GridColumn46.VisibleIndex = 1
        '
        'GridColumn47
        '
        Me.GridColumn47.FieldName = "Qualification"
        Me.GridColumn47.Name = "GridColumn47"
        Me.GridColumn47.Visible = True
        Me.GridColumn47.VisibleIndex = 2
        '
        'GridColumn48
        '
        Me.GridColumn48.FieldName = "Email"
        Me.GridColumn48.Name = "GridColumn48"
        Me.GridColumn48.Visible = True
        Me.GridColumn48.VisibleIndex = 3
        '
        'GridColumn49
        '
        Me.GridColumn49.FieldName = "Tel"
        Me.GridColumn49.Name = "GridColumn49"
        Me.GridColumn49.Visible = True
        Me.GridColumn49.VisibleIndex = 4
        '
        'GridColumn50
        '
        Me.GridColumn50.FieldName = "Mobile"
        Me.GridColumn50.Name = "GridColumn50"
        Me.GridColumn50.Visible = True
        Me.GridColumn50.VisibleIndex = 5
        '
        'GridColumn51
        '
        Me.GridColumn51.FieldName = "RegistrationNo"
        Me.GridColumn51.Name = "GridColumn51"
        Me.GridColumn51.Visible = True
        Me.GridColumn51.VisibleIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 15)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Test/Inspection 1"
        '
        'SearchLookUpEditTestInspection1
        '
        Me.SearchLookUpEditTestInspection1.Location = New System.Drawing.Point(161, 132)
        Me.SearchLookUpEditTestInspection1.Name = "SearchLookUpEditTestInspection1"
        Me.SearchLookUpEditTestInspection1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditTestInspection1.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditTestInspection1.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditTestInspection1.Properties.PopupView = Me.GridView5
        Me.SearchLookUpEditTestInspection1.Properties.ValueMember = "ID"
        Me.SearchLookUpEditTestInspection1.Size = New System.Drawing.Size(379, 20)
        Me.SearchLookUpEditTestInspection1.TabIndex = 32
        '
        'GridView5
        '
        Me.GridView5.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn34, Me.GridColumn35, Me.GridColumn36, Me.GridColumn37, Me.GridColumn38, Me.GridColumn39, Me.GridColumn40})
        Me.GridView5.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView5.OptionsView.ShowGroupPanel = False
        '
        'GridColumn34
        '
        Me.GridColumn34.FieldName = "FullName"
        Me.GridColumn34.Name = "GridColumn34"
        Me.GridColumn34.Visible = True
        Me.GridColumn34.VisibleIndex = 0
        '
        'GridColumn35
        '
        Me.GridColumn35.FieldName = "Title"
        Me.GridColumn35.Name = "GridColumn35"
        Me.GridColumn35.Visible = True
        Me.GridColumn35.VisibleIndex = 1
        '
        'GridColumn36
        '
        Me.GridColumn36.FieldName = "Qualification"
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.Visible = True
        Me.GridColumn36.VisibleIndex = 2
        '
        'GridColumn37
        '
        Me.GridColumn37.FieldName = "Email"
        Me.GridColumn37.Name = "GridColumn37"
        Me.GridColumn37.Visible = True
        Me.GridColumn37.VisibleIndex = 3
        '
        'GridColumn38
        '
        Me.GridColumn38.FieldName = "Tel"
        Me.GridColumn38.Name = "GridColumn38"
        Me.GridColumn38.Visible = True
        Me.GridColumn38.VisibleIndex = 4
        '
        'GridColumn39
        '
        Me.GridColumn39.FieldName = "Mobile"
        Me.GridColumn39.Name = "GridColumn39"
        Me.GridColumn39.Visible = True
        Me.GridColumn39.VisibleIndex = 5
        '
        'GridColumn40
        '
        Me.GridColumn40.FieldName = "RegistrationNo"
        Me.GridColumn40.Name = "GridColumn40"
        Me.GridColumn40.Visible = True
        Me.GridColumn40.VisibleIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 15)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Construction"
        '
        'SearchLookUpEditConstruction
        '
        Me.SearchLookUpEditConstruction.Location = New System.Drawing.Point(161, 93)
        Me.SearchLookUpEditConstruction.Name = "SearchLookUpEditConstruction"
        Me.SearchLookUpEditConstruction.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditConstruction.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditConstruction.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditConstruction.Properties.PopupView = Me.GridView4
        Me.SearchLookUpEditConstruction.Properties.ValueMember = "ID"
        Me.SearchLookUpEditConstruction.Size = New System.Drawing.Size(379, 20)
        Me.SearchLookUpEditConstruction.TabIndex = 30
        '
        'GridView4
        '
        Me.GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn23, Me.GridColumn24, Me.GridColumn25, Me.GridColumn26, Me.GridColumn27, Me.GridColumn28, Me.GridColumn29})
        Me.GridView4.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView4.OptionsView.ShowGroupPanel = False
        '
        'GridColumn23
        '
        Me.GridColumn23.FieldName = "FullName"
        Me.GridColumn23.Name = "GridColumn23"
        Me.GridColumn23.Visible = True
        Me.GridColumn23.VisibleIndex = 0
        '
        'GridColumn24
        '
        Me.GridColumn24.FieldName = "Title"
        Me.GridColumn24.Name = "GridColumn24"
        Me.GridColumn24.Visible = True
        Me.GridColumn24.VisibleIndex = 1
        '
        'GridColumn25
        '
        Me.GridColumn25.FieldName = "Qualification"
        Me.GridColumn25.Name = "GridColumn25"
        Me.GridColumn25.Visible = True
        Me.GridColumn25.VisibleIndex = 2
        '
        'GridColumn26
        '
        Me.GridColumn26.FieldName = "Email"
        Me.GridColumn26.Name = "GridColumn26"
        Me.GridColumn26.Visible = True
        Me.GridColumn26.VisibleIndex = 3
        '
        'GridColumn27
        '
        Me.GridColumn27.FieldName = "Tel"
        Me.GridColumn27.Name = "GridColumn27"
        Me.GridColumn27.Visible = True
        Me.GridColumn27.VisibleIndex = 4
        '
        'GridColumn28
        '
        Me.GridColumn28.FieldName = "Mobile"
        Me.GridColumn28.Name = "GridColumn28"
        Me.GridColumn28.Visible = True
        Me.GridColumn28.VisibleIndex = 5
        '
        'GridColumn29
        '
        Me.GridColumn29.FieldName = "RegistrationNo"
        Me.GridColumn29.Name = "GridColumn29"
        Me.GridColumn29.Visible = True
        Me.GridColumn29.VisibleIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 15)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Designer 2"
        '
        'SearchLookUpEditDesign2
        '
        Me.SearchLookUpEditDesign2.Location = New System.Drawing.Point(161, 55)
        Me.SearchLookUpEditDesign2.Name = "SearchLookUpEditDesign2"
        Me.SearchLookUpEditDesign2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditDesign2.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditDesign2.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditDesign2.Properties.PopupView = Me.GridView3
        Me.SearchLookUpEditDesign2.Properties.ValueMember = "ID"
        Me.SearchLookUpEditDesign2.Size = New System.Drawing.Size(379, 20)
        Me.SearchLookUpEditDesign2.TabIndex = 28
        '
        'GridView3
        '
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn12, Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16, Me.GridColumn17, Me.GridColumn18})
        Me.GridView3.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'GridColumn12
        '
        Me.GridColumn12.FieldName = "FullName"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.Visible = True
        Me.GridColumn12.VisibleIndex = 0
        '
        'GridColumn13
        '
        Me.GridColumn13.FieldName = "Title"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.Visible = True
        Me.GridColumn13.VisibleIndex = 1
        '
        'GridColumn14
        '
        Me.GridColumn14.FieldName = "Qualification"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.Visible = True
        Me.GridColumn14.VisibleIndex = 2
        '
        'GridColumn15
        '
        Me.GridColumn15.FieldName = "Email"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.Visible = True
        Me.GridColumn15.VisibleIndex = 3
        '
        'GridColumn16
        '
        Me.GridColumn16.FieldName = "Tel"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.Visible = True
        Me.GridColumn16.VisibleIndex = 4
        '
        'GridColumn17
        '
        Me.GridColumn17.FieldName = "Mobile"
        Me.GridColumn17.Name = "GridColumn17"
        Me.GridColumn17.Visible = True
        Me.GridColumn17.VisibleIndex = 5
        '
        'GridColumn18
        '
        Me.GridColumn18.FieldName = "RegistrationNo"
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.Visible = True
        Me.GridColumn18.VisibleIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 15)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Designer 1"
        '
        'SearchLookUpEditDesign1
        '
        Me.SearchLookUpEditDesign1.Location = New System.Drawing.Point(161, 29)
        Me.SearchLookUpEditDesign1.Name = "SearchLookUpEditDesign1"
        Me.SearchLookUpEditDesign1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditDesign1.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditDesign1.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditDesign1.Properties.PopupView = Me.GridView1
        Me.SearchLookUpEditDesign1.Properties.ValueMember = "ID"
        Me.SearchLookUpEditDesign1.Size = New System.Drawing.Size(379, 20)
        Me.SearchLookUpEditDesign1.TabIndex = 26
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7})
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        Me.GridColumn1.FieldName = "FullName"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        '
        'GridColumn2
        '
        Me.GridColumn2.FieldName = "Title"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        '
        'GridColumn3
        '
        Me.GridColumn3.FieldName = "Qualification"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        '
        'GridColumn4
        '
        Me.GridColumn4.FieldName = "Email"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 3
        '
        'GridColumn5
        '
        Me.GridColumn5.FieldName = "Tel"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 4
        '
        'GridColumn6
        '
        Me.GridColumn6.FieldName = "Mobile"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 5
        '
        'GridColumn7
        '
        Me.GridColumn7.FieldName = "RegistrationNo"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(78, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 15)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Default Company"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Location = New System.Drawing.Point(561, 38)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(89, 23)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "Companies..."
        Me.Button4.UseVisualStyleBackColor = False
        '
        'SearchLookUpEditDefaultCompany
        '
        Me.SearchLookUpEditDefaultCompany.Location = New System.Drawing.Point(201, 40)
        Me.SearchLookUpEditDefaultCompany.Name = "SearchLookUpEditDefaultCompany"
        Me.SearchLookUpEditDefaultCompany.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditDefaultCompany.Properties.DataSource = Me.CompanyBindingSource
        Me.SearchLookUpEditDefaultCompany.Properties.DisplayMember = "Description"
        Me.SearchLookUpEditDefaultCompany.Properties.NullText = "Select company..."
        Me.SearchLookUpEditDefaultCompany.Properties.PopupView = Me.SearchLookUpEdit4View
        Me.SearchLookUpEditDefaultCompany.Properties.ValueMember = "ID"
        Me.SearchLookUpEditDefaultCompany.Size = New System.Drawing.Size(354, 20)
        Me.SearchLookUpEditDefaultCompany.TabIndex = 27
        '
        'CompanyBindingSource
        '
        Me.CompanyBindingSource.DataMember = "Company"
        Me.CompanyBindingSource.DataSource = Me.DataSetUKForms
        '
        'DataSetUKForms
        '
        Me.DataSetUKForms.DataSetName = "DataSetUKForms"
        Me.DataSetUKForms.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.DataSetUKForms.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.colMobile3.Visible = True
        Me.colMobile3.VisibleIndex = 3
        '
        'colIsCalibration
        '
        Me.colIsCalibration.FieldName = "IsCalibration"
        Me.colIsCalibration.Name = "colIsCalibration"
        Me.colIsCalibration.Visible = True
        Me.colIsCalibration.VisibleIndex = 4
        '
        'colIsDesign
        '
        Me.colIsDesign.FieldName = "IsDesign"
        Me.colIsDesign.Name = "colIsDesign"
        Me.colIsDesign.Visible = True
        Me.colIsDesign.VisibleIndex = 5
        '
        'colIsConstruction
        '
        Me.colIsConstruction.FieldName = "IsConstruction"
        Me.colIsConstruction.Name = "colIsConstruction"
        Me.colIsConstruction.Visible = True
        Me.colIsConstruction.VisibleIndex = 6
        '
        'colIsTestInspection
        '
        Me.colIsTestInspection.FieldName = "IsTestInspection"
        Me.colIsTestInspection.Name = "colIsTestInspection"
        Me.colIsTestInspection.Visible = True
        Me.colIsTestInspection.VisibleIndex = 7
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Enabled = False
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(561, 63)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 23)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "Engineers..."
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(79, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 15)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Default Engineer"
        '
        'SearchLookUpEditDefaultEngineer
        '
        Me.SearchLookUpEditDefaultEngineer.Location = New System.Drawing.Point(201, 66)
        Me.SearchLookUpEditDefaultEngineer.Name = "SearchLookUpEditDefaultEngineer"
        Me.SearchLookUpEditDefaultEngineer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditDefaultEngineer.Properties.DataSource = Me.EngineersBindingSource
        Me.SearchLookUpEditDefaultEngineer.Properties.DisplayMember = "FullName"
        Me.SearchLookUpEditDefaultEngineer.Properties.NullText = "Select engineer.."
        Me.SearchLookUpEditDefaultEngineer.Properties.PopupView = Me.GridView2
        Me.SearchLookUpEditDefaultEngineer.Properties.ValueMember = "ID"
        Me.SearchLookUpEditDefaultEngineer.Size = New System.Drawing.Size(354, 20)
        Me.SearchLookUpEditDefaultEngineer.TabIndex = 24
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
        Me.colQualification.Visible = True
        Me.colQualification.VisibleIndex = 2
        '
        'colEmail2
        '
        Me.colEmail2.FieldName = "Email"
        Me.colEmail2.Name = "colEmail2"
        Me.colEmail2.Visible = True
        Me.colEmail2.VisibleIndex = 3
        '
        'colTel2
        '
        Me.colTel2.FieldName = "Tel"
        Me.colTel2.Name = "colTel2"
        Me.colTel2.Visible = True
        Me.colTel2.VisibleIndex = 4
        '
        'colMobile2
        '
        Me.colMobile2.FieldName = "Mobile"
        Me.colMobile2.Name = "colMobile2"
        Me.colMobile2.Visible = True
        Me.colMobile2.VisibleIndex = 5
        '
        'colRegistrationNo
        '
        Me.colRegistrationNo.FieldName = "RegistrationNo"
        Me.colRegistrationNo.Name = "colRegistrationNo"
        Me.colRegistrationNo.Visible = True
        Me.colRegistrationNo.VisibleIndex = 6
        '
        'colIsDesigner
        '
        Me.colIsDesigner.FieldName = "IsDesigner"
        Me.colIsDesigner.Name = "colIsDesigner"
        Me.colIsDesigner.Visible = True
        Me.colIsDesigner.VisibleIndex = 7
        '
        'colIsConstructor
        '
        Me.colIsConstructor.FieldName = "IsConstructor"
        Me.colIsConstructor.Name = "colIsConstructor"
        Me.colIsConstructor.Visible = True
        Me.colIsConstructor.VisibleIndex = 8
        '
        'colIsTestEngineer
        '
        Me.colIsTestEngineer.FieldName = "IsTestEngineer"
        Me.colIsTestEngineer.Name = "colIsTestEngineer"
        Me.colIsTestEngineer.Visible = True
        Me.colIsTestEngineer.VisibleIndex = 9
        '
        'colIsQualifiedSupervisors
        '
        Me.colIsQualifiedSupervisors.FieldName = "IsQualifiedSupervisors"
        Me.colIsQualifiedSupervisors.Name = "colIsQualifiedSupervisors"
        Me.colIsQualifiedSupervisors.Visible = True
        Me.colIsQualifiedSupervisors.VisibleIndex = 10
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.SearchLookUpEditRCD)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.SearchLookUpEditInsulation)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.SearchLookUpEditElectrode)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.SearchLookUpEditContinuity)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.SearchLookUpEditZs)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.SearchLookUpEditMultifunction)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(733, 421)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Default Instruments"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(253, 37)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 23)
        Me.Button3.TabIndex = 38
        Me.Button3.Text = "Edit instruments..."
        Me.Button3.UseVisualStyleBackColor = False
        '
        'SearchLookUpEditRCD
        '
        Me.SearchLookUpEditRCD.Location = New System.Drawing.Point(253, 261)
        Me.SearchLookUpEditRCD.Name = "SearchLookUpEditRCD"
        Me.SearchLookUpEditRCD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditRCD.Properties.DisplayMember = "Asset"
        Me.SearchLookUpEditRCD.Properties.NullText = "Select a device..."
        Me.SearchLookUpEditRCD.Properties.PopupView = Me.GridView8
        Me.SearchLookUpEditRCD.Properties.ValueMember = "ID"
        Me.SearchLookUpEditRCD.Size = New System.Drawing.Size(367, 20)
        Me.SearchLookUpEditRCD.TabIndex = 24
        '
        'GridView8
        '
        Me.GridView8.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn8, Me.GridColumn9, Me.GridColumn19, Me.GridColumn20})
        Me.GridView8.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView8.Name = "GridView8"
        Me.GridView8.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView8.OptionsView.ShowGroupPanel = False
        '
        'GridColumn8
        '
        Me.GridColumn8.FieldName = "Manufacturer"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 0
        '
        'GridColumn9
        '
        Me.GridColumn9.FieldName = "Model"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 1
        '
        'GridColumn19
        '
        Me.GridColumn19.FieldName = "Serial"
        Me.GridColumn19.Name = "GridColumn19"
        Me.GridColumn19.Visible = True
        Me.GridColumn19.VisibleIndex = 2
        '
        'GridColumn20
        '
        Me.GridColumn20.FieldName = "Asset"
        Me.GridColumn20.Name = "GridColumn20"
        Me.GridColumn20.Visible = True
        Me.GridColumn20.VisibleIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(37, 264)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 15)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "RCD test"
        '
        'SearchLookUpEditInsulation
        '
        Me.SearchLookUpEditInsulation.Location = New System.Drawing.Point(253, 222)
        Me.SearchLookUpEditInsulation.Name = "SearchLookUpEditInsulation"
        Me.SearchLookUpEditInsulation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditInsulation.Properties.DisplayMember = "Asset"
        Me.SearchLookUpEditInsulation.Properties.NullText = "Select a device..."
        Me.SearchLookUpEditInsulation.Properties.PopupView = Me.GridView9
        Me.SearchLookUpEditInsulation.Properties.ValueMember = "ID"
        Me.SearchLookUpEditInsulation.Size = New System.Drawing.Size(367, 20)
        Me.SearchLookUpEditInsulation.TabIndex = 22
        '
        'GridView9
        '
        Me.GridView9.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn10, Me.GridColumn11, Me.GridColumn21, Me.GridColumn22})
        Me.GridView9.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView9.OptionsView.ShowGroupPanel = False
        '
        'GridColumn10
        '
        Me.GridColumn10.FieldName = "Manufacturer"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 0
        '
        'GridColumn11
        '
        Me.GridColumn11.FieldName = "Model"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.Visible = True
        Me.GridColumn11.VisibleIndex = 1
        '
        'GridColumn21
        '
        Me.GridColumn21.FieldName = "Serial"
        Me.GridColumn21.Name = "GridColumn21"
        Me.GridColumn21.Visible = True
        Me.GridColumn21.VisibleIndex = 2
        '
        'GridColumn22
        '
        Me.GridColumn22.FieldName = "Asset"
        Me.GridColumn22.Name = "GridColumn22"
        Me.GridColumn22.Visible = True
        Me.GridColumn22.VisibleIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(34, 225)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 15)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Insulation resistance test"
        '
        'SearchLookUpEditElectrode
        '
        Me.SearchLookUpEditElectrode.Location = New System.Drawing.Point(253, 186)
        Me.SearchLookUpEditElectrode.Name = "SearchLookUpEditElectrode"
        Me.SearchLookUpEditElectrode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditElectrode.Properties.DisplayMember = "Asset"
        Me.SearchLookUpEditElectrode.Properties.NullText = "Select a device..."
        Me.SearchLookUpEditElectrode.Properties.PopupView = Me.GridView10
        Me.SearchLookUpEditElectrode.Properties.ValueMember = "ID"
        Me.SearchLookUpEditElectrode.Size = New System.Drawing.Size(367, 20)
        Me.SearchLookUpEditElectrode.TabIndex = 20
        '
        'GridView10
        '
        Me.GridView10.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn30, Me.GridColumn31, Me.GridColumn32, Me.GridColumn33})
        Me.GridView10.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView10.Name = "GridView10"
        Me.GridView10.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView10.OptionsView.ShowGroupPanel = False
        '
        'GridColumn30
        '
        Me.GridColumn30.FieldName = "Manufacturer"
        Me.GridColumn30.Name = "GridColumn30"
        Me.GridColumn30.Visible = True
        Me.GridColumn30.VisibleIndex = 0
        '
        'GridColumn31
        '
        Me.GridColumn31.FieldName = "Model"
        Me.GridColumn31.Name = "GridColumn31"
        Me.GridColumn31.Visible = True
        Me.GridColumn31.VisibleIndex = 1
        '
        'GridColumn32
        '
        Me.GridColumn32.FieldName = "Serial"
        Me.GridColumn32.Name = "GridColumn32"
        Me.GridColumn32.Visible = True
        Me.GridColumn32.VisibleIndex = 2
        '
        'GridColumn33
        '
        Me.GridColumn33.FieldName = "Asset"
        Me.GridColumn33.Name = "GridColumn33"
        Me.GridColumn33.Visible = True
        Me.GridColumn33.VisibleIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(34, 189)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(125, 15)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Earthing electrode test"
        '
        'SearchLookUpEditContinuity
        '
        Me.SearchLookUpEditContinuity.Location = New System.Drawing.Point(253, 148)
        Me.SearchLookUpEditContinuity.Name = "SearchLookUpEditContinuity"
        Me.SearchLookUpEditContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditContinuity.Properties.DisplayMember = "Asset"
        Me.SearchLookUpEditContinuity.Properties.NullText = "Select a device..."
        Me.SearchLookUpEditContinuity.Properties.PopupView = Me.GridView11
        Me.SearchLookUpEditContinuity.Properties.ValueMember = "ID"
        Me.SearchLookUpEditContinuity.Size = New System.Drawing.Size(367, 20)
        Me.SearchLookUpEditContinuity.TabIndex = 18
        '
        'GridView11
        '
        Me.GridView11.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn41, Me.GridColumn42, Me.GridColumn43, Me.GridColumn44})
        Me.GridView11.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView11.Name = "GridView11"
        Me.GridView11.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView11.OptionsView.ShowGroupPanel = False
        '
        'GridColumn41
        '
        Me.GridColumn41.FieldName = "Manufacturer"
        Me.GridColumn41.Name = "GridColumn41"
        Me.GridColumn41.Visible = True
        Me.GridColumn41.VisibleIndex = 0
        '
        'GridColumn42
        '
        Me.GridColumn42.FieldName = "Model"
        Me.GridColumn42.Name = "GridColumn42"
        Me.GridColumn42.Visible = True
        Me.GridColumn42.VisibleIndex = 1
        '
        'GridColumn43
        '
        Me.GridColumn43.FieldName = "Serial"
        Me.GridColumn43.Name = "GridColumn43"
        Me.GridColumn43.Visible = True
        Me.GridColumn43.VisibleIndex = 2
        '
        'GridColumn44
        '
        Me.GridColumn44.FieldName = "Asset"
        Me.GridColumn44.Name = "GridColumn44"
        Me.GridColumn44.Visible = True
        Me.GridColumn44.VisibleIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(34, 151)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 15)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Continuity test"
        '
        'SearchLookUpEditZs
        '
        Me.SearchLookUpEditZs.Location = New System.Drawing.Point(253, 110)
        Me.SearchLookUpEditZs.Name = "SearchLookUpEditZs"
        Me.SearchLookUpEditZs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditZs.Properties.DisplayMember = "Asset"
        Me.SearchLookUpEditZs.Properties.NullText = "Select a device..."
        Me.SearchLookUpEditZs.Properties.PopupView = Me.GridView12
        Me.SearchLookUpEditZs.Properties.ValueMember = "ID"
        Me.SearchLookUpEditZs.Size = New System.Drawing.Size(367, 20)
        Me.SearchLookUpEditZs.TabIndex = 16
        '
        'GridView12
        '
        Me.GridView12.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn52, Me.GridColumn53, Me.GridColumn54, Me.GridColumn55})
        Me.GridView12.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView12.Name = "GridView12"
        Me.GridView12.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView12.OptionsView.ShowGroupPanel = False
        '
        'GridColumn52
        '
        Me.GridColumn52.FieldName = "Manufacturer"
        Me.GridColumn52.Name = "GridColumn52"
        Me.GridColumn52.Visible = True
        Me.GridColumn52.VisibleIndex = 0
        '
        'GridColumn53
        '
        Me.GridColumn53.FieldName = "Model"
        Me.GridColumn53.Name = "GridColumn53"
        Me.GridColumn53.Visible = True
        Me.GridColumn53.VisibleIndex = 1
        '
        'GridColumn54
        '
        Me.GridColumn54.FieldName = "Serial"
        Me.GridColumn54.Name = "GridColumn54"
        Me.GridColumn54.Visible = True
        Me.GridColumn54.VisibleIndex = 2
        '
        'GridColumn55
        '
        Me.GridColumn55.FieldName = "Asset"
        Me.GridColumn55.Name = "GridColumn55"
        Me.GridColumn55.Visible = True
        Me.GridColumn55.VisibleIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(34, 113)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 15)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Zs test"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(34, 79)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 15)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Multifunction"
        '
        'SearchLookUpEditMultifunction
        '
        Me.SearchLookUpEditMultifunction.Location = New System.Drawing.Point(253, 76)
        Me.SearchLookUpEditMultifunction.Name = "SearchLookUpEditMultifunction"
        Me.SearchLookUpEditMultifunction.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditMultifunction.Properties.DisplayMember = "Asset"
        Me.SearchLookUpEditMultifunction.Properties.NullText = "Select a device..."
        Me.SearchLookUpEditMultifunction.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.SearchLookUpEditMultifunction.Properties.ValueMember = "ID"
        Me.SearchLookUpEditMultifunction.Size = New System.Drawing.Size(367, 20)
        Me.SearchLookUpEditMultifunction.TabIndex = 13
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colManufacturer, Me.colModel, Me.colSerial, Me.colAsset})
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'colManufacturer
        '
        Me.colManufacturer.FieldName = "Manufacturer"
        Me.colManufacturer.Name = "colManufacturer"
        Me.colManufacturer.Visible = True
        Me.colManufacturer.VisibleIndex = 0
        '
        'colModel
        '
        Me.colModel.FieldName = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.Visible = True
        Me.colModel.VisibleIndex = 1
        '
        'colSerial
        '
        Me.colSerial.FieldName = "Serial"
        Me.colSerial.Name = "colSerial"
        Me.colSerial.Visible = True
        Me.colSerial.VisibleIndex = 2
        '
        'colAsset
        '
        Me.colAsset.FieldName = "Asset"
        Me.colAsset.Name = "colAsset"
        Me.colAsset.Visible = True
        Me.colAsset.VisibleIndex = 3
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.CheckBoxNoPrintExcNotTested)
        Me.TabPage7.Controls.Add(Me.CheckBoxUseAdjustable)
        Me.TabPage7.Controls.Add(Me.CheckBoxCPCItemised)
        Me.TabPage7.Controls.Add(Me.CheckBoxMaxZsAt80)
        Me.TabPage7.Controls.Add(Me.CheckBoxGenericZs)
        Me.TabPage7.Controls.Add(Me.CheckBoxUSETP)
        Me.TabPage7.Controls.Add(Me.CheckBoxExcludeTypeFromBSEN)
        Me.TabPage7.Controls.Add(Me.Label11)
        Me.TabPage7.Controls.Add(Me.CheckBoxExcludePrefix)
        Me.TabPage7.Controls.Add(Me.Label18)
        Me.TabPage7.Controls.Add(Me.CheckBoxRCD2values)
        Me.TabPage7.Controls.Add(Me.ComboBoxTestVoltage)
        Me.TabPage7.Controls.Add(Me.TextBoxExDefaultInsulation)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(733, 421)
        Me.TabPage7.TabIndex = 7
        Me.TabPage7.Text = "DB Schedules"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'CheckBoxNoPrintExcNotTested
        '
        Me.CheckBoxNoPrintExcNotTested.AutoSize = True
        Me.CheckBoxNoPrintExcNotTested.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxNoPrintExcNotTested.Location = New System.Drawing.Point(20, 361)
        Me.CheckBoxNoPrintExcNotTested.Name = "CheckBoxNoPrintExcNotTested"
        Me.CheckBoxNoPrintExcNotTested.Size = New System.Drawing.Size(326, 19)
        Me.CheckBoxNoPrintExcNotTested.TabIndex = 65
        Me.CheckBoxNoPrintExcNotTested.Text = "Exclude the non-tested circuits from the printed schedule"
        Me.CheckBoxNoPrintExcNotTested.UseVisualStyleBackColor = True
        '
        'CheckBoxUseAdjustable
        '
        Me.CheckBoxUseAdjustable.AutoSize = True
        Me.CheckBoxUseAdjustable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseAdjustable.Location = New System.Drawing.Point(20, 328)
        Me.CheckBoxUseAdjustable.Name = "CheckBoxUseAdjustable"
        Me.CheckBoxUseAdjustable.Size = New System.Drawing.Size(280, 19)
        Me.CheckBoxUseAdjustable.TabIndex = 64
        Me.CheckBoxUseAdjustable.Text = "Use the adjusted rating (Ir) for adjustable devices"
        Me.CheckBoxUseAdjustable.UseVisualStyleBackColor = True
        '
        'CheckBoxCPCItemised
        '
        Me.CheckBoxCPCItemised.AutoSize = True
        Me.CheckBoxCPCItemised.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCPCItemised.Location = New System.Drawing.Point(20, 295)
        Me.CheckBoxCPCItemised.Name = "CheckBoxCPCItemised"
        Me.CheckBoxCPCItemised.Size = New System.Drawing.Size(509, 19)
        Me.CheckBoxCPCItemised.TabIndex = 63
        Me.CheckBoxCPCItemised.Text = "Itemised cpc size (e.g SWA S:1.5 ==> The cpc is the SWA + 1.5mm² of a separate co" &
    "nductor)"
        Me.CheckBoxCPCItemised.UseVisualStyleBackColor = True
        '
        'CheckBoxMaxZsAt80
        '
        Me.CheckBoxMaxZsAt80.AutoSize = True
        Me.CheckBoxMaxZsAt80.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxMaxZsAt80.Location = New System.Drawing.Point(20, 15)
        Me.CheckBoxMaxZsAt80.Name = "CheckBoxMaxZsAt80"
        Me.CheckBoxMaxZsAt80.Size = New System.Drawing.Size(99, 19)
        Me.CheckBoxMaxZsAt80.TabIndex = 0
        Me.CheckBoxMaxZsAt80.Text = "Max Zs at 80%"
        Me.CheckBoxMaxZsAt80.UseVisualStyleBackColor = True
        '
        'CheckBoxGenericZs
        '
        Me.CheckBoxGenericZs.AutoSize = True
        Me.CheckBoxGenericZs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxGenericZs.Location = New System.Drawing.Point(20, 45)
        Me.CheckBoxGenericZs.Name = "CheckBoxGenericZs"
        Me.CheckBoxGenericZs.Size = New System.Drawing.Size(290, 19)
        Me.CheckBoxGenericZs.TabIndex = 1
        Me.CheckBoxGenericZs.Text = "Overwrite  manufacturer MaxZs with BS7671 tables"
        Me.CheckBoxGenericZs.UseVisualStyleBackColor = True
        '
        'CheckBoxUSETP
        '
        Me.CheckBoxUSETP.AutoSize = True
        Me.CheckBoxUSETP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUSETP.Location = New System.Drawing.Point(20, 262)
        Me.CheckBoxUSETP.Name = "CheckBoxUSETP"
        Me.CheckBoxUSETP.Size = New System.Drawing.Size(393, 19)
        Me.CheckBoxUSETP.TabIndex = 62
        Me.CheckBoxUSETP.Text = "Use 'TP' as the three-phase abbreviation in the circuit number column"
        Me.CheckBoxUSETP.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeTypeFromBSEN
        '
        Me.CheckBoxExcludeTypeFromBSEN.AutoSize = True
        Me.CheckBoxExcludeTypeFromBSEN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeTypeFromBSEN.Location = New System.Drawing.Point(20, 227)
        Me.CheckBoxExcludeTypeFromBSEN.Name = "CheckBoxExcludeTypeFromBSEN"
        Me.CheckBoxExcludeTypeFromBSEN.Size = New System.Drawing.Size(254, 19)
        Me.CheckBoxExcludeTypeFromBSEN.TabIndex = 61
        Me.CheckBoxExcludeTypeFromBSEN.Text = "Exclude the device type from BS EN column"
        Me.CheckBoxExcludeTypeFromBSEN.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(209, 15)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "Default insulation resistance test result"
        '
        'CheckBoxExcludePrefix
        '
        Me.CheckBoxExcludePrefix.AutoSize = True
        Me.CheckBoxExcludePrefix.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludePrefix.Location = New System.Drawing.Point(20, 191)
        Me.CheckBoxExcludePrefix.Name = "CheckBoxExcludePrefix"
        Me.CheckBoxExcludePrefix.Size = New System.Drawing.Size(255, 19)
        Me.CheckBoxExcludePrefix.TabIndex = 59
        Me.CheckBoxExcludePrefix.Text = "Exclude Plan Prefix from Circuit Designation"
        Me.CheckBoxExcludePrefix.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(17, 115)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(219, 15)
        Me.Label18.TabIndex = 56
        Me.Label18.Text = "Default insulation resistance test voltage"
        '
        'CheckBoxRCD2values
        '
        Me.CheckBoxRCD2values.AutoSize = True
        Me.CheckBoxRCD2values.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxRCD2values.Location = New System.Drawing.Point(20, 154)
        Me.CheckBoxRCD2values.Name = "CheckBoxRCD2values"
        Me.CheckBoxRCD2values.Size = New System.Drawing.Size(349, 19)
        Me.CheckBoxRCD2values.TabIndex = 58
        Me.CheckBoxRCD2values.Text = "Record RCD's 5xIΔn and 1xIΔn in Distribution board schedules"
        Me.CheckBoxRCD2values.UseVisualStyleBackColor = True
        '
        'ComboBoxTestVoltage
        '
        Me.ComboBoxTestVoltage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxTestVoltage.FormattingEnabled = True
        Me.ComboBoxTestVoltage.Items.AddRange(New Object() {"250", "500", "1000"})
        Me.ComboBoxTestVoltage.Location = New System.Drawing.Point(267, 115)
        Me.ComboBoxTestVoltage.Name = "ComboBoxTestVoltage"
        Me.ComboBoxTestVoltage.Size = New System.Drawing.Size(65, 23)
        Me.ComboBoxTestVoltage.TabIndex = 57
        '
        'TextBoxExDefaultInsulation
        '
        Me.TextBoxExDefaultInsulation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExDefaultInsulation.Location = New System.Drawing.Point(267, 78)
        Me.TextBoxExDefaultInsulation.Name = "TextBoxExDefaultInsulation"
        Me.TextBoxExDefaultInsulation.Size = New System.Drawing.Size(66, 23)
        Me.TextBoxExDefaultInsulation.TabIndex = 55
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ComboBoxEmptyFields)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.ComboBoxEmptyText)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.CheckBoxColorObservationCodes)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.CheckBoxDefaultSetNextInspectionDate)
        Me.TabPage4.Controls.Add(Me.TextEditNextInspectionYears)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(733, 421)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Other Settings"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ComboBoxEmptyFields
        '
        Me.ComboBoxEmptyFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEmptyFields.Location = New System.Drawing.Point(239, 185)
        Me.ComboBoxEmptyFields.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEmptyFields.Name = "ComboBoxEmptyFields"
        Me.ComboBoxEmptyFields.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.ComboBoxEmptyFields.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEmptyFields.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEmptyFields.Properties.Items.AddRange(New Object() {"N/A", "---", " "})
        Me.ComboBoxEmptyFields.Size = New System.Drawing.Size(205, 22)
        Me.ComboBoxEmptyFields.TabIndex = 64
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 189)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(187, 15)
        Me.Label22.TabIndex = 63
        Me.Label22.Text = "Display fileds of ""empty"" way with"
        '
        'ComboBoxEmptyText
        '
        Me.ComboBoxEmptyText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEmptyText.Location = New System.Drawing.Point(239, 151)
        Me.ComboBoxEmptyText.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEmptyText.Name = "ComboBoxEmptyText"
        Me.ComboBoxEmptyText.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.ComboBoxEmptyText.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEmptyText.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEmptyText.Properties.Items.AddRange(New Object() {"empty", "Spare", "----", " "})
        Me.ComboBoxEmptyText.Size = New System.Drawing.Size(205, 22)
        Me.ComboBoxEmptyText.TabIndex = 62
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 155)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(192, 15)
        Me.Label21.TabIndex = 61
        Me.Label21.Text = "Display ""empty"" way description as"
        '
        'CheckBoxColorObservationCodes
        '
        Me.CheckBoxColorObservationCodes.AutoSize = True
        Me.CheckBoxColorObservationCodes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxColorObservationCodes.Location = New System.Drawing.Point(9, 104)
        Me.CheckBoxColorObservationCodes.Name = "CheckBoxColorObservationCodes"
        Me.CheckBoxColorObservationCodes.Size = New System.Drawing.Size(212, 19)
        Me.CheckBoxColorObservationCodes.TabIndex = 60
        Me.CheckBoxColorObservationCodes.Text = "Colour observation codes in reports"
        Me.CheckBoxColorObservationCodes.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 15)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Default next inspection"
        '
        'CheckBoxDefaultSetNextInspectionDate
        '
        Me.CheckBoxDefaultSetNextInspectionDate.AutoSize = True
        Me.CheckBoxDefaultSetNextInspectionDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDefaultSetNextInspectionDate.Location = New System.Drawing.Point(9, 63)
        Me.CheckBoxDefaultSetNextInspectionDate.Name = "CheckBoxDefaultSetNextInspectionDate"
        Me.CheckBoxDefaultSetNextInspectionDate.Size = New System.Drawing.Size(258, 19)
        Me.CheckBoxDefaultSetNextInspectionDate.TabIndex = 52
        Me.CheckBoxDefaultSetNextInspectionDate.Text = "Default set next inspection date for reminder"
        Me.CheckBoxDefaultSetNextInspectionDate.UseVisualStyleBackColor = True
        Me.CheckBoxDefaultSetNextInspectionDate.Visible = False
        '
        'TextEditNextInspectionYears
        '
        Me.TextEditNextInspectionYears.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditNextInspectionYears.Location = New System.Drawing.Point(196, 23)
        Me.TextEditNextInspectionYears.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditNextInspectionYears.Name = "TextEditNextInspectionYears"
        Me.TextEditNextInspectionYears.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.TextEditNextInspectionYears.Properties.Appearance.Options.UseFont = True
        Me.TextEditNextInspectionYears.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TextEditNextInspectionYears.Properties.Items.AddRange(New Object() {"10 Years", "10 Years or change of tenant/owner", "5 Years", "5 Years or change of tenant/owner", "4 Years", "4 Years or change of tenant/owner", "3 Years", "2 Years", "18 Months", "12 Months", "6 Months", "3 Months", "2 Months", "6 Weeks", "5 Weeks", "4 Weeks", "3 Weeks", "2 Weeks", "1 Week"})
        Me.TextEditNextInspectionYears.Size = New System.Drawing.Size(514, 22)
        Me.TextEditNextInspectionYears.TabIndex = 2
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(733, 421)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Submission"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(277, 164)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(176, 46)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "Email submission settings..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabPageDataBase
        '
        Me.TabPageDataBase.Controls.Add(Me.Button1)
        Me.TabPageDataBase.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDataBase.Name = "TabPageDataBase"
        Me.TabPageDataBase.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDataBase.Size = New System.Drawing.Size(733, 421)
        Me.TabPageDataBase.TabIndex = 5
        Me.TabPageDataBase.Text = "Database"
        Me.TabPageDataBase.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(275, 166)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(176, 46)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Database settings..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CompanyTableAdapter
        '
        Me.CompanyTableAdapter.ClearBeforeFill = True
        '
        'EngineersTableAdapter
        '
        Me.EngineersTableAdapter.ClearBeforeFill = True
        '
        'UKFormsSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(765, 500)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UKFormsSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ColorPickEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorPickEditFA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorPickEditEL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SearchLookUpEditQualifiedSupervisor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditTestInspection2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditTestInspection1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditConstruction.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditDesign2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditDesign1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditDefaultCompany.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetUKForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit4View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditDefaultEngineer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EngineersBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.SearchLookUpEditRCD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditInsulation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditElectrode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditZs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditMultifunction.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.ComboBoxEmptyFields.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEmptyText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNextInspectionYears.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPageDataBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
