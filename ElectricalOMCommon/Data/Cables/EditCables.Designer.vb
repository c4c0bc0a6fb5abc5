Namespace Data.Cables
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditCables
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddCableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonSelectCable = New System.Windows.Forms.Button()
        Me.TextBoxCableCodeTo70 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBoxCanRunTo70 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCanBeLSF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCanBeFlexible = New System.Windows.Forms.CheckBox()
        Me.ComboBoxSheath = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxCoresType = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDownInitialTemp = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxInsulation = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxMaterial = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownKfactor = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxDescrShort = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxDescr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ButtonSaveCableValues = New System.Windows.Forms.Button()
        Me.ButtonAddNewInstallation = New System.Windows.Forms.Button()
        Me.DataGridViewCableValues = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBoxInstallationMethod = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBoxInstallationPhase = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ButtonRemoveSheath = New System.Windows.Forms.Button()
        Me.ButtonSaveSheath = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBoxSelectedCore = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericUpDownAddCores = New System.Windows.Forms.NumericUpDown()
        Me.ButtonAddSheatchData = New System.Windows.Forms.Button()
        Me.DataGridViewSheathData = New System.Windows.Forms.DataGridView()
        Me.ColumnCores = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CSASize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.It = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.R = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownInitialTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownKfactor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridViewCableValues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.NumericUpDownAddCores, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewSheathData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Location = New System.Drawing.Point(12, 12)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(226, 419)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddCategoryToolStripMenuItem, Me.ToolStripSeparator1, Me.AddCableToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(148, 54)
        '
        'AddCategoryToolStripMenuItem
        '
        Me.AddCategoryToolStripMenuItem.Name = "AddCategoryToolStripMenuItem"
        Me.AddCategoryToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AddCategoryToolStripMenuItem.Text = "Add Category"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(144, 6)
        '
        'AddCableToolStripMenuItem
        '
        Me.AddCableToolStripMenuItem.Name = "AddCableToolStripMenuItem"
        Me.AddCableToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AddCableToolStripMenuItem.Text = "Add Cable"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(244, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(440, 419)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ButtonSelectCable)
        Me.TabPage1.Controls.Add(Me.TextBoxCableCodeTo70)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.CheckBoxCanRunTo70)
        Me.TabPage1.Controls.Add(Me.CheckBoxCanBeLSF)
        Me.TabPage1.Controls.Add(Me.CheckBoxCanBeFlexible)
        Me.TabPage1.Controls.Add(Me.ComboBoxSheath)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.ComboBoxCoresType)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.NumericUpDown3)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.NumericUpDown2)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.NumericUpDown1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.NumericUpDownInitialTemp)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.ComboBoxInsulation)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.ComboBoxMaterial)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.NumericUpDownKfactor)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.TextBoxDescrShort)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TextBoxDescr)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(432, 393)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Details"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ButtonSelectCable
        '
        Me.ButtonSelectCable.Location = New System.Drawing.Point(400, 363)
        Me.ButtonSelectCable.Name = "ButtonSelectCable"
        Me.ButtonSelectCable.Size = New System.Drawing.Size(26, 23)
        Me.ButtonSelectCable.TabIndex = 31
        Me.ButtonSelectCable.Text = "..."
        Me.ButtonSelectCable.UseVisualStyleBackColor = True
        '
        'TextBoxCableCodeTo70
        '
        Me.TextBoxCableCodeTo70.Location = New System.Drawing.Point(263, 365)
        Me.TextBoxCableCodeTo70.Name = "TextBoxCableCodeTo70"
        Me.TextBoxCableCodeTo70.ReadOnly = True
        Me.TextBoxCableCodeTo70.Size = New System.Drawing.Size(133, 20)
        Me.TextBoxCableCodeTo70.TabIndex = 30
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(155, 369)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 13)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Cable Code to 70oC"
        '
        'CheckBoxCanRunTo70
        '
        Me.CheckBoxCanRunTo70.AutoSize = True
        Me.CheckBoxCanRunTo70.Location = New System.Drawing.Point(7, 368)
        Me.CheckBoxCanRunTo70.Name = "CheckBoxCanRunTo70"
        Me.CheckBoxCanRunTo70.Size = New System.Drawing.Size(111, 17)
        Me.CheckBoxCanRunTo70.TabIndex = 28
        Me.CheckBoxCanRunTo70.Text = "Can Run to 70 oC"
        Me.CheckBoxCanRunTo70.UseVisualStyleBackColor = True
        '
        'CheckBoxCanBeLSF
        '
        Me.CheckBoxCanBeLSF.AutoSize = True
        Me.CheckBoxCanBeLSF.Location = New System.Drawing.Point(7, 345)
        Me.CheckBoxCanBeLSF.Name = "CheckBoxCanBeLSF"
        Me.CheckBoxCanBeLSF.Size = New System.Drawing.Size(135, 17)
        Me.CheckBoxCanBeLSF.TabIndex = 27
        Me.CheckBoxCanBeLSF.Text = "Can Be Cable with LSF"
        Me.CheckBoxCanBeLSF.UseVisualStyleBackColor = True
        '
        'CheckBoxCanBeFlexible
        '
        Me.CheckBoxCanBeFlexible.AutoSize = True
        Me.CheckBoxCanBeFlexible.Location = New System.Drawing.Point(7, 322)
        Me.CheckBoxCanBeFlexible.Name = "CheckBoxCanBeFlexible"
        Me.CheckBoxCanBeFlexible.Size = New System.Drawing.Size(203, 17)
        Me.CheckBoxCanBeFlexible.TabIndex = 26
        Me.CheckBoxCanBeFlexible.Text = "Can Be Cable with Flexible Conductor"
        Me.CheckBoxCanBeFlexible.UseVisualStyleBackColor = True
        '
        'ComboBoxSheath
        '
        Me.ComboBoxSheath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSheath.FormattingEnabled = True
        Me.ComboBoxSheath.Location = New System.Drawing.Point(74, 194)
        Me.ComboBoxSheath.Name = "ComboBoxSheath"
        Me.ComboBoxSheath.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxSheath.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 197)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Sheath"
        '
        'ComboBoxCoresType
        '
        Me.ComboBoxCoresType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCoresType.FormattingEnabled = True
        Me.ComboBoxCoresType.Location = New System.Drawing.Point(74, 113)
        Me.ComboBoxCoresType.Name = "ComboBoxCoresType"
        Me.ComboBoxCoresType.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxCoresType.TabIndex = 23
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Type"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(74, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(82, 20)
        Me.TextBox2.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Ref. Table"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(74, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(169, 20)
        Me.TextBox1.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Code"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(313, 237)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDown3.TabIndex = 17
        Me.NumericUpDown3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(190, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "K factor (>300mm2)"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(313, 287)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDown2.TabIndex = 15
        Me.NumericUpDown2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(190, 289)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Final Temp. (>300mm2)"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(74, 287)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDown1.TabIndex = 13
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 289)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Final Temp."
        '
        'NumericUpDownInitialTemp
        '
        Me.NumericUpDownInitialTemp.Location = New System.Drawing.Point(74, 261)
        Me.NumericUpDownInitialTemp.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownInitialTemp.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownInitialTemp.Name = "NumericUpDownInitialTemp"
        Me.NumericUpDownInitialTemp.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDownInitialTemp.TabIndex = 11
        Me.NumericUpDownInitialTemp.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 263)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Initial Temp."
        '
        'ComboBoxInsulation
        '
        Me.ComboBoxInsulation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInsulation.FormattingEnabled = True
        Me.ComboBoxInsulation.Location = New System.Drawing.Point(74, 167)
        Me.ComboBoxInsulation.Name = "ComboBoxInsulation"
        Me.ComboBoxInsulation.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxInsulation.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Insulation"
        '
        'ComboBoxMaterial
        '
        Me.ComboBoxMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMaterial.FormattingEnabled = True
        Me.ComboBoxMaterial.Location = New System.Drawing.Point(74, 140)
        Me.ComboBoxMaterial.Name = "ComboBoxMaterial"
        Me.ComboBoxMaterial.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxMaterial.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Material"
        '
        'NumericUpDownKfactor
        '
        Me.NumericUpDownKfactor.Location = New System.Drawing.Point(74, 235)
        Me.NumericUpDownKfactor.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownKfactor.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownKfactor.Name = "NumericUpDownKfactor"
        Me.NumericUpDownKfactor.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDownKfactor.TabIndex = 5
        Me.NumericUpDownKfactor.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "K factor"
        '
        'TextBoxDescrShort
        '
        Me.TextBoxDescrShort.Location = New System.Drawing.Point(74, 87)
        Me.TextBoxDescrShort.Name = "TextBoxDescrShort"
        Me.TextBoxDescrShort.Size = New System.Drawing.Size(169, 20)
        Me.TextBoxDescrShort.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Short Descr."
        '
        'TextBoxDescr
        '
        Me.TextBoxDescr.Location = New System.Drawing.Point(74, 61)
        Me.TextBoxDescr.Name = "TextBoxDescr"
        Me.TextBoxDescr.Size = New System.Drawing.Size(352, 20)
        Me.TextBoxDescr.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Description"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ButtonSaveCableValues)
        Me.TabPage2.Controls.Add(Me.ButtonAddNewInstallation)
        Me.TabPage2.Controls.Add(Me.DataGridViewCableValues)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.TextBoxInstallationMethod)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.ComboBoxInstallationPhase)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(432, 393)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Installation"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ButtonSaveCableValues
        '
        Me.ButtonSaveCableValues.Location = New System.Drawing.Point(7, 364)
        Me.ButtonSaveCableValues.Name = "ButtonSaveCableValues"
        Me.ButtonSaveCableValues.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSaveCableValues.TabIndex = 33
        Me.ButtonSaveCableValues.Text = "Save"
        Me.ButtonSaveCableValues.UseVisualStyleBackColor = True
        '
        'ButtonAddNewInstallation
        '
        Me.ButtonAddNewInstallation.Location = New System.Drawing.Point(251, 4)
        Me.ButtonAddNewInstallation.Name = "ButtonAddNewInstallation"
        Me.ButtonAddNewInstallation.Size = New System.Drawing.Size(67, 23)
        Me.ButtonAddNewInstallation.TabIndex = 32
        Me.ButtonAddNewInstallation.Text = "Add"
        Me.ButtonAddNewInstallation.UseVisualStyleBackColor = True
        '
        'DataGridViewCableValues
        '
        Me.DataGridViewCableValues.AllowUserToResizeColumns = False
        Me.DataGridViewCableValues.AllowUserToResizeRows = False
        Me.DataGridViewCableValues.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.DataGridViewCableValues.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewCableValues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCableValues.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CSASize, Me.It, Me.R, Me.X})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCableValues.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewCableValues.Location = New System.Drawing.Point(7, 77)
        Me.DataGridViewCableValues.Name = "DataGridViewCableValues"
        Me.DataGridViewCableValues.RowHeadersVisible = False
        Me.DataGridViewCableValues.Size = New System.Drawing.Size(417, 281)
        Me.DataGridViewCableValues.TabIndex = 31
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(398, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 23)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBoxInstallationMethod
        '
        Me.TextBoxInstallationMethod.Location = New System.Drawing.Point(76, 38)
        Me.TextBoxInstallationMethod.Name = "TextBoxInstallationMethod"
        Me.TextBoxInstallationMethod.ReadOnly = True
        Me.TextBoxInstallationMethod.Size = New System.Drawing.Size(316, 20)
        Me.TextBoxInstallationMethod.TabIndex = 29
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 41)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Method"
        '
        'ComboBoxInstallationPhase
        '
        Me.ComboBoxInstallationPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInstallationPhase.FormattingEnabled = True
        Me.ComboBoxInstallationPhase.Location = New System.Drawing.Point(76, 6)
        Me.ComboBoxInstallationPhase.Name = "ComboBoxInstallationPhase"
        Me.ComboBoxInstallationPhase.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxInstallationPhase.TabIndex = 27
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Phase"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ButtonRemoveSheath)
        Me.TabPage3.Controls.Add(Me.ButtonSaveSheath)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.ComboBoxSelectedCore)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.NumericUpDownAddCores)
        Me.TabPage3.Controls.Add(Me.ButtonAddSheatchData)
        Me.TabPage3.Controls.Add(Me.DataGridViewSheathData)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(432, 393)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Sheath Details"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ButtonRemoveSheath
        '
        Me.ButtonRemoveSheath.Location = New System.Drawing.Point(351, 364)
        Me.ButtonRemoveSheath.Name = "ButtonRemoveSheath"
        Me.ButtonRemoveSheath.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRemoveSheath.TabIndex = 39
        Me.ButtonRemoveSheath.Text = "Remove"
        Me.ButtonRemoveSheath.UseVisualStyleBackColor = True
        '
        'ButtonSaveSheath
        '
        Me.ButtonSaveSheath.Location = New System.Drawing.Point(8, 364)
        Me.ButtonSaveSheath.Name = "ButtonSaveSheath"
        Me.ButtonSaveSheath.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSaveSheath.TabIndex = 38
        Me.ButtonSaveSheath.Text = "Save"
        Me.ButtonSaveSheath.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(149, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Selected data based on cores"
        '
        'ComboBoxSelectedCore
        '
        Me.ComboBoxSelectedCore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSelectedCore.FormattingEnabled = True
        Me.ComboBoxSelectedCore.Location = New System.Drawing.Point(167, 35)
        Me.ComboBoxSelectedCore.Name = "ComboBoxSelectedCore"
        Me.ComboBoxSelectedCore.Size = New System.Drawing.Size(51, 21)
        Me.ComboBoxSelectedCore.TabIndex = 36
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(34, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Cores"
        '
        'NumericUpDownAddCores
        '
        Me.NumericUpDownAddCores.Location = New System.Drawing.Point(52, 9)
        Me.NumericUpDownAddCores.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDownAddCores.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownAddCores.Name = "NumericUpDownAddCores"
        Me.NumericUpDownAddCores.Size = New System.Drawing.Size(49, 20)
        Me.NumericUpDownAddCores.TabIndex = 34
        Me.NumericUpDownAddCores.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ButtonAddSheatchData
        '
        Me.ButtonAddSheatchData.Location = New System.Drawing.Point(107, 6)
        Me.ButtonAddSheatchData.Name = "ButtonAddSheatchData"
        Me.ButtonAddSheatchData.Size = New System.Drawing.Size(111, 23)
        Me.ButtonAddSheatchData.TabIndex = 33
        Me.ButtonAddSheatchData.Text = "Add Sheath Data"
        Me.ButtonAddSheatchData.UseVisualStyleBackColor = True
        '
        'DataGridViewSheathData
        '
        Me.DataGridViewSheathData.AllowUserToResizeColumns = False
        Me.DataGridViewSheathData.AllowUserToResizeRows = False
        Me.DataGridViewSheathData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.DataGridViewSheathData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewSheathData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSheathData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnCores, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewSheathData.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewSheathData.Location = New System.Drawing.Point(8, 65)
        Me.DataGridViewSheathData.Name = "DataGridViewSheathData"
        Me.DataGridViewSheathData.RowHeadersVisible = False
        Me.DataGridViewSheathData.Size = New System.Drawing.Size(417, 293)
        Me.DataGridViewSheathData.TabIndex = 32
        Me.DataGridViewSheathData.Visible = False
        '
        'ColumnCores
        '
        Me.ColumnCores.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnCores.HeaderText = "Cores"
        Me.ColumnCores.Name = "ColumnCores"
        Me.ColumnCores.ReadOnly = True
        Me.ColumnCores.Width = 50
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Cable C.S.A Size (mm2)"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Sheath C.S.A Size (mm2)"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Resistance/m (Ω)"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Reactive/m (Ω)"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'CSASize
        '
        Me.CSASize.HeaderText = "C.S.A Size (mm2)"
        Me.CSASize.Name = "CSASize"
        '
        'It
        '
        Me.It.HeaderText = "It (A)"
        Me.It.Name = "It"
        '
        'R
        '
        Me.R.HeaderText = "mV/A/m Resitive"
        Me.R.Name = "R"
        '
        'X
        '
        Me.X.HeaderText = "mV/A/m Reactive"
        Me.X.Name = "X"
        '
        'EditCables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(686, 443)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "EditCables"
        Me.Text = "EditCables"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownInitialTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownKfactor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DataGridViewCableValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.NumericUpDownAddCores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewSheathData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TextBoxDescrShort As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxDescr As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents NumericUpDownKfactor As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBoxMaterial As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBoxInsulation As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label7 As Label
    Friend WithEvents NumericUpDownInitialTemp As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents NumericUpDown3 As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBoxCoresType As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents ComboBoxSheath As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ComboBoxInstallationPhase As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddCategoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents AddCableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label15 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBoxInstallationMethod As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents DataGridViewCableValues As DataGridView
    Friend WithEvents ButtonAddNewInstallation As Button
    Friend WithEvents ButtonSaveCableValues As Button
    Friend WithEvents CheckBoxCanRunTo70 As CheckBox
    Friend WithEvents CheckBoxCanBeLSF As CheckBox
    Friend WithEvents CheckBoxCanBeFlexible As CheckBox
    Friend WithEvents TextBoxCableCodeTo70 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents ButtonSelectCable As Button
    Friend WithEvents DataGridViewSheathData As DataGridView
    Friend WithEvents ButtonAddSheatchData As Button
    Friend WithEvents ButtonRemoveSheath As Button
    Friend WithEvents ButtonSaveSheath As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents ComboBoxSelectedCore As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents NumericUpDownAddCores As NumericUpDown
    Friend WithEvents ColumnCores As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents CSASize As DataGridViewTextBoxColumn
    Friend WithEvents It As DataGridViewTextBoxColumn
    Friend WithEvents R As DataGridViewTextBoxColumn
    Friend WithEvents X As DataGridViewTextBoxColumn
End Class
End Namespace
