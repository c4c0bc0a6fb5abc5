<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProjectInfoControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProjectInfoControl))
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.TextBoxProjectTitle = New System.Windows.Forms.TextBox()
        Me.TextBoxDesigner = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePickerProjectDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxOfficeCompany = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxClient = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBoxRevision = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDel = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewRevisions = New System.Windows.Forms.DataGridView()
        Me.Revision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RevisionBy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RevisionDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RevisionComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBoxOffice = New System.Windows.Forms.GroupBox()
        Me.btnCustomAttr = New System.Windows.Forms.Button()
        Me.LabelLogo2 = New System.Windows.Forms.Label()
        Me.ButtonRestore2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxUseLogo2 = New System.Windows.Forms.CheckBox()
        Me.PictureBoxLogo2 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxFirm = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonSaveLoad = New System.Windows.Forms.Button()
        Me.ButtonDefaults = New System.Windows.Forms.Button()
        Me.ButtonResetLogo = New System.Windows.Forms.Button()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBoxProject = New System.Windows.Forms.GroupBox()
        Me.ComboBoxStage = New System.Windows.Forms.ComboBox()
        Me.ComboBoxStatus = New System.Windows.Forms.ComboBox()
        Me.TextBoxStudyNo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxProjectNo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxStudyDescr = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxScenario = New System.Windows.Forms.TextBox()
        Me.LabelScenario = New System.Windows.Forms.Label()
        Me.GroupBoxScenario = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.GroupBoxRevision.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridViewRevisions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxOffice.SuspendLayout()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLogo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxProject.SuspendLayout()
        Me.GroupBoxScenario.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Location = New System.Drawing.Point(2, 24)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(77, 15)
        Me.LabelTitle.TabIndex = 0
        Me.LabelTitle.Text = "Τίτλος έργου"
        '
        'TextBoxProjectTitle
        '
        Me.TextBoxProjectTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxProjectTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProjectTitle.Location = New System.Drawing.Point(101, 21)
        Me.TextBoxProjectTitle.Name = "TextBoxProjectTitle"
        Me.TextBoxProjectTitle.Size = New System.Drawing.Size(306, 23)
        Me.TextBoxProjectTitle.TabIndex = 1
        '
        'TextBoxDesigner
        '
        Me.TextBoxDesigner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDesigner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDesigner.Location = New System.Drawing.Point(95, 48)
        Me.TextBoxDesigner.Name = "TextBoxDesigner"
        Me.TextBoxDesigner.Size = New System.Drawing.Size(192, 23)
        Me.TextBoxDesigner.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Μελετητής"
        '
        'DateTimePickerProjectDate
        '
        Me.DateTimePickerProjectDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePickerProjectDate.CustomFormat = ""
        Me.DateTimePickerProjectDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerProjectDate.Location = New System.Drawing.Point(479, 73)
        Me.DateTimePickerProjectDate.Name = "DateTimePickerProjectDate"
        Me.DateTimePickerProjectDate.Size = New System.Drawing.Size(188, 23)
        Me.DateTimePickerProjectDate.TabIndex = 7
        Me.DateTimePickerProjectDate.Value = New Date(2008, 9, 26, 20, 40, 42, 0)
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(413, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 15)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Ημερ."
        '
        'TextBoxOfficeCompany
        '
        Me.TextBoxOfficeCompany.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxOfficeCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOfficeCompany.Location = New System.Drawing.Point(350, 48)
        Me.TextBoxOfficeCompany.Multiline = True
        Me.TextBoxOfficeCompany.Name = "TextBoxOfficeCompany"
        Me.TextBoxOfficeCompany.Size = New System.Drawing.Size(315, 44)
        Me.TextBoxOfficeCompany.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(293, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Γραφείο"
        '
        'TextBoxClient
        '
        Me.TextBoxClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxClient.Location = New System.Drawing.Point(101, 47)
        Me.TextBoxClient.Name = "TextBoxClient"
        Me.TextBoxClient.Size = New System.Drawing.Size(306, 23)
        Me.TextBoxClient.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 15)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Πελάτης"
        '
        'GroupBoxRevision
        '
        Me.GroupBoxRevision.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxRevision.Controls.Add(Me.ToolStrip1)
        Me.GroupBoxRevision.Controls.Add(Me.DataGridViewRevisions)
        Me.GroupBoxRevision.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBoxRevision.Location = New System.Drawing.Point(3, 429)
        Me.GroupBoxRevision.Name = "GroupBoxRevision"
        Me.GroupBoxRevision.Size = New System.Drawing.Size(671, 170)
        Me.GroupBoxRevision.TabIndex = 4
        Me.GroupBoxRevision.TabStop = False
        Me.GroupBoxRevision.Text = "Έλεγχος έργου"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAdd, Me.ToolStripSeparator1, Me.ToolStripButtonDel, Me.ToolStripSeparator2, Me.ToolStripButtonMoveUp, Me.ToolStripButtonMoveDown})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 19)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(665, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonAdd
        '
        Me.ToolStripButtonAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAdd.Image = CType(resources.GetObject("ToolStripButtonAdd.Image"), System.Drawing.Image)
        Me.ToolStripButtonAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAdd.Name = "ToolStripButtonAdd"
        Me.ToolStripButtonAdd.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAdd.Text = "Εισαγωγή"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonDel
        '
        Me.ToolStripButtonDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDel.Image = CType(resources.GetObject("ToolStripButtonDel.Image"), System.Drawing.Image)
        Me.ToolStripButtonDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDel.Name = "ToolStripButtonDel"
        Me.ToolStripButtonDel.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDel.Text = "Διαγραφή"
        '
        'DataGridViewRevisions
        '
        Me.DataGridViewRevisions.AllowDrop = True
        Me.DataGridViewRevisions.AllowUserToAddRows = False
        Me.DataGridViewRevisions.AllowUserToDeleteRows = False
        Me.DataGridViewRevisions.AllowUserToResizeRows = False
        Me.DataGridViewRevisions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewRevisions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewRevisions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRevisions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Revision, Me.RevisionBy, Me.RevisionDate, Me.RevisionComment})
        Me.DataGridViewRevisions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridViewRevisions.Location = New System.Drawing.Point(3, 44)
        Me.DataGridViewRevisions.Name = "DataGridViewRevisions"
        Me.DataGridViewRevisions.RowHeadersVisible = False
        Me.DataGridViewRevisions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewRevisions.Size = New System.Drawing.Size(662, 120)
        Me.DataGridViewRevisions.TabIndex = 0
        '
        'Revision
        '
        Me.Revision.HeaderText = "Revision"
        Me.Revision.Name = "Revision"
        '
        'RevisionBy
        '
        Me.RevisionBy.HeaderText = "Έλεγχος από"
        Me.RevisionBy.Name = "RevisionBy"
        '
        'RevisionDate
        '
        Me.RevisionDate.HeaderText = "Ημερομ. ελέγχου"
        Me.RevisionDate.Name = "RevisionDate"
        '
        'RevisionComment
        '
        Me.RevisionComment.HeaderText = "Σχόλια"
        Me.RevisionComment.Name = "RevisionComment"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 15)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Λογότυπο"
        '
        'GroupBoxOffice
        '
        Me.GroupBoxOffice.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
        Me.GroupBoxOffice.Controls.Add(Me.btnCustomAttr)
        Me.GroupBoxOffice.Controls.Add(Me.LabelLogo2)
        Me.GroupBoxOffice.Controls.Add(Me.ButtonRestore2)
        Me.GroupBoxOffice.Controls.Add(Me.Label12)
        Me.GroupBoxOffice.Controls.Add(Me.PictureBox27)
        Me.GroupBoxOffice.Controls.Add(Me.CheckBoxUseLogo2)
        Me.GroupBoxOffice.Controls.Add(Me.PictureBoxLogo2)
        Me.GroupBoxOffice.Controls.Add(Me.Label10)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxFirm)
        Me.GroupBoxOffice.Controls.Add(Me.Label7)
        Me.GroupBoxOffice.Controls.Add(Me.ButtonSaveLoad)
        Me.GroupBoxOffice.Controls.Add(Me.ButtonDefaults)
        Me.GroupBoxOffice.Controls.Add(Me.ButtonResetLogo)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxOfficeCompany)
        Me.GroupBoxOffice.Controls.Add(Me.PictureBoxLogo)
        Me.GroupBoxOffice.Controls.Add(Me.Label2)
        Me.GroupBoxOffice.Controls.Add(Me.Label5)
        Me.GroupBoxOffice.Controls.Add(Me.TextBoxDesigner)
        Me.GroupBoxOffice.Controls.Add(Me.Label1)
        Me.GroupBoxOffice.Location = New System.Drawing.Point(3, 142)
        Me.GroupBoxOffice.Name = "GroupBoxOffice"
        Me.GroupBoxOffice.Size = New System.Drawing.Size(671, 230)
        Me.GroupBoxOffice.TabIndex = 2
        Me.GroupBoxOffice.TabStop = False
        Me.GroupBoxOffice.Text = "Στοιχεία μελετητικού γραφείου"
        '
        'btnCustomAttr
        '
        Me.btnCustomAttr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomAttr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCustomAttr.Location = New System.Drawing.Point(479, 198)
        Me.btnCustomAttr.Name = "btnCustomAttr"
        Me.btnCustomAttr.Size = New System.Drawing.Size(186, 23)
        Me.btnCustomAttr.TabIndex = 116
        Me.btnCustomAttr.Text = "Set Project Custom Attributes..."
        Me.btnCustomAttr.UseVisualStyleBackColor = True
        '
        'LabelLogo2
        '
        Me.LabelLogo2.AutoSize = True
        Me.LabelLogo2.Location = New System.Drawing.Point(4, 164)
        Me.LabelLogo2.Name = "LabelLogo2"
        Me.LabelLogo2.Size = New System.Drawing.Size(72, 15)
        Me.LabelLogo2.TabIndex = 115
        Me.LabelLogo2.Text = "Λογότυπο 2"
        '
        'ButtonRestore2
        '
        Me.ButtonRestore2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRestore2.Location = New System.Drawing.Point(267, 198)
        Me.ButtonRestore2.Name = "ButtonRestore2"
        Me.ButtonRestore2.Size = New System.Drawing.Size(182, 23)
        Me.ButtonRestore2.TabIndex = 114
        Me.ButtonRestore2.Text = "Επαναφορά"
        Me.ButtonRestore2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 190)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 15)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "500x230"
        '
        'PictureBox27
        '
        Me.PictureBox27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox27.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox27.Image = CType(resources.GetObject("PictureBox27.Image"), System.Drawing.Image)
        Me.PictureBox27.Location = New System.Drawing.Point(267, 172)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox27.TabIndex = 112
        Me.PictureBox27.TabStop = False
        '
        'CheckBoxUseLogo2
        '
        Me.CheckBoxUseLogo2.AutoSize = True
        Me.CheckBoxUseLogo2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseLogo2.Location = New System.Drawing.Point(293, 172)
        Me.CheckBoxUseLogo2.Name = "CheckBoxUseLogo2"
        Me.CheckBoxUseLogo2.Size = New System.Drawing.Size(79, 19)
        Me.CheckBoxUseLogo2.TabIndex = 42
        Me.CheckBoxUseLogo2.Text = "Use logo 2"
        Me.CheckBoxUseLogo2.UseVisualStyleBackColor = True
        '
        'PictureBoxLogo2
        '
        Me.PictureBoxLogo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLogo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxLogo2.Location = New System.Drawing.Point(95, 164)
        Me.PictureBoxLogo2.Name = "PictureBoxLogo2"
        Me.PictureBoxLogo2.Size = New System.Drawing.Size(127, 59)
        Me.PictureBoxLogo2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLogo2.TabIndex = 41
        Me.PictureBoxLogo2.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 15)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "500x230"
        '
        'TextBoxFirm
        '
        Me.TextBoxFirm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFirm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFirm.Location = New System.Drawing.Point(95, 22)
        Me.TextBoxFirm.Name = "TextBoxFirm"
        Me.TextBoxFirm.Size = New System.Drawing.Size(570, 23)
        Me.TextBoxFirm.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 15)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Εταιρεία"
        '
        'ButtonSaveLoad
        '
        Me.ButtonSaveLoad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSaveLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSaveLoad.Location = New System.Drawing.Point(267, 102)
        Me.ButtonSaveLoad.Name = "ButtonSaveLoad"
        Me.ButtonSaveLoad.Size = New System.Drawing.Size(398, 23)
        Me.ButtonSaveLoad.TabIndex = 4
        Me.ButtonSaveLoad.Text = "Αποθήκευση - Φόρτωση..."
        Me.ButtonSaveLoad.UseVisualStyleBackColor = True
        '
        'ButtonDefaults
        '
        Me.ButtonDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonDefaults.Location = New System.Drawing.Point(479, 134)
        Me.ButtonDefaults.Name = "ButtonDefaults"
        Me.ButtonDefaults.Size = New System.Drawing.Size(186, 23)
        Me.ButtonDefaults.TabIndex = 6
        Me.ButtonDefaults.Text = "Προκαθορισμένα"
        Me.ButtonDefaults.UseVisualStyleBackColor = True
        '
        'ButtonResetLogo
        '
        Me.ButtonResetLogo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonResetLogo.Location = New System.Drawing.Point(267, 134)
        Me.ButtonResetLogo.Name = "ButtonResetLogo"
        Me.ButtonResetLogo.Size = New System.Drawing.Size(182, 23)
        Me.ButtonResetLogo.TabIndex = 5
        Me.ButtonResetLogo.Text = "Επαναφορά"
        Me.ButtonResetLogo.UseVisualStyleBackColor = True
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxLogo.Location = New System.Drawing.Point(95, 102)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(127, 58)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLogo.TabIndex = 36
        Me.PictureBoxLogo.TabStop = False
        '
        'GroupBoxProject
        '
        Me.GroupBoxProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxProject.Controls.Add(Me.ComboBoxStage)
        Me.GroupBoxProject.Controls.Add(Me.ComboBoxStatus)
        Me.GroupBoxProject.Controls.Add(Me.TextBoxStudyNo)
        Me.GroupBoxProject.Controls.Add(Me.Label8)
        Me.GroupBoxProject.Controls.Add(Me.TextBoxProjectNo)
        Me.GroupBoxProject.Controls.Add(Me.Label6)
        Me.GroupBoxProject.Controls.Add(Me.TextBoxProjectTitle)
        Me.GroupBoxProject.Controls.Add(Me.LabelTitle)
        Me.GroupBoxProject.Controls.Add(Me.TextBoxClient)
        Me.GroupBoxProject.Controls.Add(Me.Label4)
        Me.GroupBoxProject.Controls.Add(Me.Label3)
        Me.GroupBoxProject.Controls.Add(Me.DateTimePickerProjectDate)
        Me.GroupBoxProject.Controls.Add(Me.TextBoxStudyDescr)
        Me.GroupBoxProject.Controls.Add(Me.Label9)
        Me.GroupBoxProject.Controls.Add(Me.LabelStatus)
        Me.GroupBoxProject.Controls.Add(Me.Label11)
        Me.GroupBoxProject.Location = New System.Drawing.Point(3, 8)
        Me.GroupBoxProject.Name = "GroupBoxProject"
        Me.GroupBoxProject.Size = New System.Drawing.Size(671, 127)
        Me.GroupBoxProject.TabIndex = 1
        Me.GroupBoxProject.TabStop = False
        Me.GroupBoxProject.Text = "Στοιχεία έργου"
        '
        'ComboBoxStage
        '
        Me.ComboBoxStage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxStage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxStage.FormattingEnabled = True
        Me.ComboBoxStage.Items.AddRange(New Object() {"Concept stage", "Early design", "Detailed design", "Tender stage", "Construction", "As fitted drawings", "Completed"})
        Me.ComboBoxStage.Location = New System.Drawing.Point(479, 21)
        Me.ComboBoxStage.Name = "ComboBoxStage"
        Me.ComboBoxStage.Size = New System.Drawing.Size(188, 23)
        Me.ComboBoxStage.TabIndex = 5
        '
        'ComboBoxStatus
        '
        Me.ComboBoxStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxStatus.FormattingEnabled = True
        Me.ComboBoxStatus.Items.AddRange(New Object() {"Draft", "Preliminary", "Under review", "Checked internally", "Approved by client"})
        Me.ComboBoxStatus.Location = New System.Drawing.Point(479, 47)
        Me.ComboBoxStatus.Name = "ComboBoxStatus"
        Me.ComboBoxStatus.Size = New System.Drawing.Size(188, 23)
        Me.ComboBoxStatus.TabIndex = 6
        '
        'TextBoxStudyNo
        '
        Me.TextBoxStudyNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxStudyNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxStudyNo.Location = New System.Drawing.Point(101, 99)
        Me.TextBoxStudyNo.Name = "TextBoxStudyNo"
        Me.TextBoxStudyNo.Size = New System.Drawing.Size(306, 23)
        Me.TextBoxStudyNo.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 15)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Αρ. μελέτης"
        '
        'TextBoxProjectNo
        '
        Me.TextBoxProjectNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxProjectNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProjectNo.Location = New System.Drawing.Point(479, 99)
        Me.TextBoxProjectNo.Name = "TextBoxProjectNo"
        Me.TextBoxProjectNo.Size = New System.Drawing.Size(188, 23)
        Me.TextBoxProjectNo.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(413, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Αρ. έργου"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxStudyDescr
        '
        Me.TextBoxStudyDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxStudyDescr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxStudyDescr.Location = New System.Drawing.Point(101, 73)
        Me.TextBoxStudyDescr.Name = "TextBoxStudyDescr"
        Me.TextBoxStudyDescr.Size = New System.Drawing.Size(306, 23)
        Me.TextBoxStudyDescr.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 15)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Περιγραφή"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelStatus
        '
        Me.LabelStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Location = New System.Drawing.Point(413, 50)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(39, 15)
        Me.LabelStatus.TabIndex = 38
        Me.LabelStatus.Text = "Status"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(413, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 15)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Stage"
        '
        'TextBoxScenario
        '
        Me.TextBoxScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxScenario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxScenario.Location = New System.Drawing.Point(95, 16)
        Me.TextBoxScenario.Name = "TextBoxScenario"
        Me.TextBoxScenario.Size = New System.Drawing.Size(532, 23)
        Me.TextBoxScenario.TabIndex = 0
        '
        'LabelScenario
        '
        Me.LabelScenario.AutoSize = True
        Me.LabelScenario.Location = New System.Drawing.Point(6, 21)
        Me.LabelScenario.Name = "LabelScenario"
        Me.LabelScenario.Size = New System.Drawing.Size(48, 15)
        Me.LabelScenario.TabIndex = 34
        Me.LabelScenario.Text = "Σενάριο"
        '
        'GroupBoxScenario
        '
        Me.GroupBoxScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxScenario.Controls.Add(Me.Button1)
        Me.GroupBoxScenario.Controls.Add(Me.TextBoxScenario)
        Me.GroupBoxScenario.Controls.Add(Me.LabelScenario)
        Me.GroupBoxScenario.Location = New System.Drawing.Point(3, 378)
        Me.GroupBoxScenario.Name = "GroupBoxScenario"
        Me.GroupBoxScenario.Size = New System.Drawing.Size(671, 42)
        Me.GroupBoxScenario.TabIndex = 3
        Me.GroupBoxScenario.TabStop = False
        Me.GroupBoxScenario.Text = "Σενάριο υπολογισμών"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(633, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Έλεγχος από"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 134
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Ημερομ. ελέγχου"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 134
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Σχόλια"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 134
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Σχόλια"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 137
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonMoveUp
        '
        Me.ToolStripButtonMoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonMoveUp.Image = CType(resources.GetObject("ToolStripButtonMoveUp.Image"), System.Drawing.Image)
        Me.ToolStripButtonMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMoveUp.Name = "ToolStripButtonMoveUp"
        Me.ToolStripButtonMoveUp.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButtonMoveUp.Text = "▲ Move up"
        '
        'ToolStripButtonMoveDown
        '
        Me.ToolStripButtonMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonMoveDown.Image = CType(resources.GetObject("ToolStripButtonMoveDown.Image"), System.Drawing.Image)
        Me.ToolStripButtonMoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMoveDown.Name = "ToolStripButtonMoveDown"
        Me.ToolStripButtonMoveDown.Size = New System.Drawing.Size(87, 22)
        Me.ToolStripButtonMoveDown.Text = "▼ Move down"
        '
        'ProjectInfoControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.GroupBoxScenario)
        Me.Controls.Add(Me.GroupBoxProject)
        Me.Controls.Add(Me.GroupBoxRevision)
        Me.Controls.Add(Me.GroupBoxOffice)
        Me.Name = "ProjectInfoControl"
        Me.Size = New System.Drawing.Size(682, 602)
        Me.GroupBoxRevision.ResumeLayout(False)
        Me.GroupBoxRevision.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridViewRevisions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxOffice.ResumeLayout(False)
        Me.GroupBoxOffice.PerformLayout()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxLogo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxProject.ResumeLayout(False)
        Me.GroupBoxProject.PerformLayout()
        Me.GroupBoxScenario.ResumeLayout(False)
        Me.GroupBoxScenario.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelTitle As Label
    Friend WithEvents TextBoxProjectTitle As TextBox
    Friend WithEvents TextBoxDesigner As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimePickerProjectDate As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxOfficeCompany As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxClient As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBoxRevision As GroupBox
    Friend WithEvents DataGridViewRevisions As DataGridView
    Friend WithEvents Label5 As Label
    Public WithEvents PictureBoxLogo As PictureBox
    Friend WithEvents GroupBoxOffice As GroupBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonAdd As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDel As ToolStripButton
    Friend WithEvents GroupBoxProject As GroupBox
    Friend WithEvents TextBoxScenario As TextBox
    Friend WithEvents LabelScenario As Label
    Friend WithEvents GroupBoxScenario As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ButtonResetLogo As Button
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents ButtonDefaults As Button
    Friend WithEvents ButtonSaveLoad As Button
    Friend WithEvents TextBoxProjectNo As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxFirm As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Revision As DataGridViewTextBoxColumn
    Friend WithEvents RevisionBy As DataGridViewTextBoxColumn
    Friend WithEvents RevisionDate As DataGridViewTextBoxColumn
    Friend WithEvents RevisionComment As DataGridViewTextBoxColumn
    Friend WithEvents TextBoxStudyDescr As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxStudyNo As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents ComboBoxStatus As ComboBox
    Friend WithEvents LabelStatus As Label
    Friend WithEvents ComboBoxStage As ComboBox
    Friend WithEvents Label11 As Label
    Public WithEvents PictureBoxLogo2 As PictureBox
    Friend WithEvents CheckBoxUseLogo2 As CheckBox
    Friend WithEvents PictureBox27 As PictureBox
    Friend WithEvents ButtonRestore2 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents LabelLogo2 As Label
    Friend WithEvents btnCustomAttr As Button
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonMoveUp As ToolStripButton
    Friend WithEvents ToolStripButtonMoveDown As ToolStripButton
End Class
