Partial Class CertificateForm
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(CertificateForm))
        ContextMenuStrip1 = New ContextMenuStrip(components)
        ToolStripMenuItemRename = New ToolStripMenuItem
        IncludeInCertificateToolStripMenuItem = New ToolStripMenuItem
        ToolStripSeparator4 = New ToolStripSeparator
        RemoveNoteToolStripMenuItem = New ToolStripMenuItem
        ToolStripSeparator14 = New ToolStripSeparator
        LoadFromDocToolStripMenuItem = New ToolStripMenuItem
        SaveToFileToolStripMenuItem = New ToolStripMenuItem
        ToolStripContainer1 = New ToolStripContainer
        StatusStrip1 = New StatusStrip
        LabelCertificateType = New ToolStripStatusLabel
        ToolStripStatusLabel2 = New ToolStripStatusLabel
        LabelCertificateNumber = New ToolStripStatusLabel
        ToolStripStatusLabel1 = New ToolStripStatusLabel
        LabelClient = New ToolStripStatusLabel
        ToolStripStatusLabel3 = New ToolStripStatusLabel
        LabelHeadEngieer = New ToolStripStatusLabel
        ToolStripStatusLabel4 = New ToolStripStatusLabel
        LabelCertificateDate = New ToolStripStatusLabel
        ToolStrip1 = New ToolStrip
        ToolStripButton1 = New ToolStripButton
        ToolStripSeparator10 = New ToolStripSeparator
        SaveButton = New ToolStripButton
        ToolStripSeparator8 = New ToolStripSeparator
        ButtonStatus = New ToolStripButton
        ToolStripSeparatorAutoRefresh = New ToolStripSeparator
        ToolStripButtonStopAutoRefresh = New ToolStripButton
        ToolStripSeparator3 = New ToolStripSeparator
        ToolStripButtonPrint = New ToolStripButton
        ToolStripButtonEmail = New ToolStripButton
        ToolStripSeparator1 = New ToolStripSeparator
        ToolStripButtonLimitations = New ToolStripButton
        ToolStripButtonAttachments = New ToolStripButton
        ToolStripSeparator2 = New ToolStripSeparator
        ToolStripButtonAddFrontCover = New ToolStripButton
        ToolStripButtonAddComment = New ToolStripButton
        ToolStripButtonSupportFiles = New ToolStripButton
        ToolStripSeparator6 = New ToolStripSeparator
        ToolStripButtonCheck = New ToolStripButton
        ToolStripSeparator11 = New ToolStripSeparator
        ToolStripButtonEmptyNA = New ToolStripButton
        ToolStripSeparator5 = New ToolStripSeparator
        ToolStripButtonFillFromProject = New ToolStripButton
        ToolStripSeparator9 = New ToolStripSeparator
        ToolStripButtontFillAllTestDetailsInDBDetails = New ToolStripButton
        ToolStripSeparator7 = New ToolStripSeparator
        ToolStripSplitButtonMobileEOM = New ToolStripSplitButton
        ImportFromActiveFileToolStripMenuItem = New ToolStripMenuItem
        TestResultsToolStripMenuItem = New ToolStripMenuItem
        ImportFromActiveFileToAllDBsToolStripMenuItem = New ToolStripMenuItem
        ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem = New ToolStripMenuItem
        ToolStripSeparator12 = New ToolStripSeparator
        SelectActiveFileToolStripMenuItem = New ToolStripMenuItem
        DisplayActiveFilesPathToolStripMenuItem = New ToolStripMenuItem
        ToolStripSplitButtonImportSumbitedTests = New ToolStripSplitButton
        AllDBsToolStripMenuItem = New ToolStripMenuItem
        SelectedDBToolStripMenuItem = New ToolStripMenuItem
        ToolStripSeparator13 = New ToolStripSeparator
        ToolStripButtonProperties = New ToolStripButton
        ToolStripButtonValidations = New ToolStripButton
        ContextMenuStrip1.SuspendLayout()
        ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        StatusStrip1.SuspendLayout()
        ToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {ToolStripMenuItemRename, IncludeInCertificateToolStripMenuItem, ToolStripSeparator4, RemoveNoteToolStripMenuItem, ToolStripSeparator14, LoadFromDocToolStripMenuItem, SaveToFileToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(182, 126)
        ' 
        ' ToolStripMenuItemRename
        ' 
        ToolStripMenuItemRename.Name = "ToolStripMenuItemRename"
        ToolStripMenuItemRename.Size = New Size(181, 22)
        ToolStripMenuItemRename.Text = "Rename..."
        ' 
        ' IncludeInCertificateToolStripMenuItem
        ' 
        IncludeInCertificateToolStripMenuItem.CheckOnClick = True
        IncludeInCertificateToolStripMenuItem.Name = "IncludeInCertificateToolStripMenuItem"
        IncludeInCertificateToolStripMenuItem.Size = New Size(181, 22)
        IncludeInCertificateToolStripMenuItem.Text = "Include in certificate"
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(178, 6)
        ' 
        ' RemoveNoteToolStripMenuItem
        ' 
        RemoveNoteToolStripMenuItem.Image = CType(resources.GetObject("RemoveNoteToolStripMenuItem.Image"), Image)
        RemoveNoteToolStripMenuItem.Name = "RemoveNoteToolStripMenuItem"
        RemoveNoteToolStripMenuItem.Size = New Size(181, 22)
        RemoveNoteToolStripMenuItem.Text = "Remove"
        ' 
        ' ToolStripSeparator14
        ' 
        ToolStripSeparator14.Name = "ToolStripSeparator14"
        ToolStripSeparator14.Size = New Size(178, 6)
        ' 
        ' LoadFromDocToolStripMenuItem
        ' 
        LoadFromDocToolStripMenuItem.Name = "LoadFromDocToolStripMenuItem"
        LoadFromDocToolStripMenuItem.Size = New Size(181, 22)
        LoadFromDocToolStripMenuItem.Text = "Load from file..."
        ' 
        ' SaveToFileToolStripMenuItem
        ' 
        SaveToFileToolStripMenuItem.Name = "SaveToFileToolStripMenuItem"
        SaveToFileToolStripMenuItem.Size = New Size(181, 22)
        SaveToFileToolStripMenuItem.Text = "Save to file..."
        ' 
        ' ToolStripContainer1
        ' 
        ' 
        ' ToolStripContainer1.BottomToolStripPanel
        ' 
        ToolStripContainer1.BottomToolStripPanel.Controls.Add(StatusStrip1)
        ' 
        ' ToolStripContainer1.ContentPanel
        ' 
        ToolStripContainer1.ContentPanel.Size = New Size(1352, 657)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.Size = New Size(1352, 729)
        ToolStripContainer1.TabIndex = 1
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' 
        ' ToolStripContainer1.TopToolStripPanel
        ' 
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
        ' 
        ' StatusStrip1
        ' 
        StatusStrip1.Dock = DockStyle.None
        StatusStrip1.Items.AddRange(New ToolStripItem() {LabelCertificateType, ToolStripStatusLabel2, LabelCertificateNumber, ToolStripStatusLabel1, LabelClient, ToolStripStatusLabel3, LabelHeadEngieer, ToolStripStatusLabel4, LabelCertificateDate})
        StatusStrip1.Location = New Point(0, 0)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New Size(1352, 22)
        StatusStrip1.TabIndex = 3
        StatusStrip1.Text = "StatusStrip1"
        ' 
        ' LabelCertificateType
        ' 
        LabelCertificateType.Name = "LabelCertificateType"
        LabelCertificateType.Size = New Size(90, 17)
        LabelCertificateType.Text = "Certificate type:"
        ' 
        ' ToolStripStatusLabel2
        ' 
        ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        ToolStripStatusLabel2.Size = New Size(10, 17)
        ToolStripStatusLabel2.Text = "|"
        ' 
        ' LabelCertificateNumber
        ' 
        LabelCertificateNumber.Name = "LabelCertificateNumber"
        LabelCertificateNumber.Size = New Size(109, 17)
        LabelCertificateNumber.Text = "Certificate number:"
        ' 
        ' ToolStripStatusLabel1
        ' 
        ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        ToolStripStatusLabel1.Size = New Size(10, 17)
        ToolStripStatusLabel1.Text = "|"
        ' 
        ' LabelClient
        ' 
        LabelClient.Name = "LabelClient"
        LabelClient.Size = New Size(41, 17)
        LabelClient.Text = "Client:"
        ' 
        ' ToolStripStatusLabel3
        ' 
        ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        ToolStripStatusLabel3.Size = New Size(10, 17)
        ToolStripStatusLabel3.Text = "|"
        ' 
        ' LabelHeadEngieer
        ' 
        LabelHeadEngieer.Name = "LabelHeadEngieer"
        LabelHeadEngieer.Size = New Size(108, 17)
        LabelHeadEngieer.Text = "Assign to Engineer:"
        ' 
        ' ToolStripStatusLabel4
        ' 
        ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        ToolStripStatusLabel4.Size = New Size(10, 17)
        ToolStripStatusLabel4.Text = "|"
        ' 
        ' LabelCertificateDate
        ' 
        LabelCertificateDate.Name = "LabelCertificateDate"
        LabelCertificateDate.Size = New Size(91, 17)
        LabelCertificateDate.Text = "Certificate Date:"
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Dock = DockStyle.None
        ToolStrip1.Font = New Font("Segoe UI", 10F)
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripSeparator10, SaveButton, ToolStripSeparator8, ButtonStatus, ToolStripSeparatorAutoRefresh, ToolStripButtonStopAutoRefresh, ToolStripSeparator3, ToolStripButtonPrint, ToolStripButtonEmail, ToolStripSeparator1, ToolStripButtonLimitations, ToolStripButtonAttachments, ToolStripSeparator2, ToolStripButtonAddFrontCover, ToolStripButtonAddComment, ToolStripButtonSupportFiles, ToolStripSeparator6, ToolStripButtonCheck, ToolStripButtonValidations, ToolStripSeparator11, ToolStripButtonEmptyNA, ToolStripSeparator5, ToolStripButtonFillFromProject, ToolStripSeparator9, ToolStripButtontFillAllTestDetailsInDBDetails, ToolStripSeparator7, ToolStripSplitButtonMobileEOM, ToolStripSplitButtonImportSumbitedTests, ToolStripSeparator13, ToolStripButtonProperties})
        ToolStrip1.LayoutStyle = ToolStripLayoutStyle.Flow
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(1352, 50)
        ToolStrip1.Stretch = True
        ToolStrip1.TabIndex = 0
        ' 
        ' ToolStripButton1
        ' 
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton1.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(43, 19)
        ToolStripButton1.Text = "Close Certificate"
        ' 
        ' ToolStripSeparator10
        ' 
        ToolStripSeparator10.Name = "ToolStripSeparator10"
        ToolStripSeparator10.Size = New Size(6, 23)
        ' 
        ' SaveButton
        ' 
        SaveButton.BackColor = SystemColors.Control
        SaveButton.Font = New Font("Microsoft Sans Serif", 8.25F)
        SaveButton.ForeColor = Color.Black
        SaveButton.Image = CType(resources.GetObject("SaveButton.Image"), Image)
        SaveButton.ImageTransparentColor = Color.Magenta
        SaveButton.Name = "SaveButton"
        SaveButton.Size = New Size(53, 20)
        SaveButton.Text = "Apply"
        ' 
        ' ToolStripSeparator8
        ' 
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New Size(6, 23)
        ' 
        ' ButtonStatus
        ' 
        ButtonStatus.BackColor = SystemColors.Control
        ButtonStatus.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonStatus.ForeColor = Color.Black
        ButtonStatus.Image = CType(resources.GetObject("ButtonStatus.Image"), Image)
        ButtonStatus.ImageTransparentColor = Color.Magenta
        ButtonStatus.Name = "ButtonStatus"
        ButtonStatus.Size = New Size(129, 20)
        ButtonStatus.Text = "Draft - Not Completed"
        ' 
        ' ToolStripSeparatorAutoRefresh
        ' 
        ToolStripSeparatorAutoRefresh.Name = "ToolStripSeparatorAutoRefresh"
        ToolStripSeparatorAutoRefresh.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonStopAutoRefresh
        ' 
        ToolStripButtonStopAutoRefresh.CheckOnClick = True
        ToolStripButtonStopAutoRefresh.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonStopAutoRefresh.Image = CType(resources.GetObject("ToolStripButtonStopAutoRefresh.Image"), Image)
        ToolStripButtonStopAutoRefresh.ImageTransparentColor = Color.Magenta
        ToolStripButtonStopAutoRefresh.Name = "ToolStripButtonStopAutoRefresh"
        ToolStripButtonStopAutoRefresh.Size = New Size(137, 20)
        ToolStripButtonStopAutoRefresh.Text = "Stop Auto Refresh DBs"
        ToolStripButtonStopAutoRefresh.ToolTipText = "Stop Auto Refresh DBs from schematic model"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonPrint
        ' 
        ToolStripButtonPrint.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonPrint.Image = CType(resources.GetObject("ToolStripButtonPrint.Image"), Image)
        ToolStripButtonPrint.ImageTransparentColor = Color.Magenta
        ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        ToolStripButtonPrint.Size = New Size(48, 20)
        ToolStripButtonPrint.Text = "Print"
        ' 
        ' ToolStripButtonEmail
        ' 
        ToolStripButtonEmail.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonEmail.Image = CType(resources.GetObject("ToolStripButtonEmail.Image"), Image)
        ToolStripButtonEmail.ImageTransparentColor = Color.Magenta
        ToolStripButtonEmail.Name = "ToolStripButtonEmail"
        ToolStripButtonEmail.Size = New Size(52, 20)
        ToolStripButtonEmail.Text = "Email"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonLimitations
        ' 
        ToolStripButtonLimitations.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonLimitations.Image = CType(resources.GetObject("ToolStripButtonLimitations.Image"), Image)
        ToolStripButtonLimitations.ImageTransparentColor = Color.Magenta
        ToolStripButtonLimitations.Name = "ToolStripButtonLimitations"
        ToolStripButtonLimitations.Size = New Size(78, 20)
        ToolStripButtonLimitations.Text = "LIMitations"
        ' 
        ' ToolStripButtonAttachments
        ' 
        ToolStripButtonAttachments.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonAttachments.Image = CType(resources.GetObject("ToolStripButtonAttachments.Image"), Image)
        ToolStripButtonAttachments.ImageTransparentColor = Color.Magenta
        ToolStripButtonAttachments.Name = "ToolStripButtonAttachments"
        ToolStripButtonAttachments.Size = New Size(86, 20)
        ToolStripButtonAttachments.Text = "Attachments"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonAddFrontCover
        ' 
        ToolStripButtonAddFrontCover.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonAddFrontCover.Image = CType(resources.GetObject("ToolStripButtonAddFrontCover.Image"), Image)
        ToolStripButtonAddFrontCover.ImageTransparentColor = Color.Magenta
        ToolStripButtonAddFrontCover.Name = "ToolStripButtonAddFrontCover"
        ToolStripButtonAddFrontCover.Size = New Size(97, 20)
        ToolStripButtonAddFrontCover.Text = "Add front page"
        ' 
        ' ToolStripButtonAddComment
        ' 
        ToolStripButtonAddComment.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonAddComment.Image = CType(resources.GetObject("ToolStripButtonAddComment.Image"), Image)
        ToolStripButtonAddComment.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButtonAddComment.ImageTransparentColor = Color.Magenta
        ToolStripButtonAddComment.Name = "ToolStripButtonAddComment"
        ToolStripButtonAddComment.Size = New Size(101, 24)
        ToolStripButtonAddComment.Text = "Add note page"
        ' 
        ' ToolStripButtonSupportFiles
        ' 
        ToolStripButtonSupportFiles.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonSupportFiles.Image = CType(resources.GetObject("ToolStripButtonSupportFiles.Image"), Image)
        ToolStripButtonSupportFiles.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButtonSupportFiles.ImageTransparentColor = Color.Magenta
        ToolStripButtonSupportFiles.Name = "ToolStripButtonSupportFiles"
        ToolStripButtonSupportFiles.Size = New Size(89, 24)
        ToolStripButtonSupportFiles.Text = "Support files"
        ' 
        ' ToolStripSeparator6
        ' 
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonCheck
        ' 
        ToolStripButtonCheck.CheckOnClick = True
        ToolStripButtonCheck.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonCheck.Image = CType(resources.GetObject("ToolStripButtonCheck.Image"), Image)
        ToolStripButtonCheck.ImageTransparentColor = Color.Magenta
        ToolStripButtonCheck.Name = "ToolStripButtonCheck"
        ToolStripButtonCheck.Size = New Size(58, 20)
        ToolStripButtonCheck.Text = "Check"
        ' 
        ' ToolStripSeparator11
        ' 
        ToolStripSeparator11.Name = "ToolStripSeparator11"
        ToolStripSeparator11.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonEmptyNA
        ' 
        ToolStripButtonEmptyNA.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonEmptyNA.Image = CType(resources.GetObject("ToolStripButtonEmptyNA.Image"), Image)
        ToolStripButtonEmptyNA.ImageTransparentColor = Color.Magenta
        ToolStripButtonEmptyNA.Name = "ToolStripButtonEmptyNA"
        ToolStripButtonEmptyNA.Size = New Size(79, 20)
        ToolStripButtonEmptyNA.Text = "Empty N/A"
        ' 
        ' ToolStripSeparator5
        ' 
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonFillFromProject
        ' 
        ToolStripButtonFillFromProject.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonFillFromProject.Image = CType(resources.GetObject("ToolStripButtonFillFromProject.Image"), Image)
        ToolStripButtonFillFromProject.ImageTransparentColor = Color.Magenta
        ToolStripButtonFillFromProject.Name = "ToolStripButtonFillFromProject"
        ToolStripButtonFillFromProject.Size = New Size(96, 20)
        ToolStripButtonFillFromProject.Text = "Fill from design"
        ToolStripButtonFillFromProject.Visible = False
        ' 
        ' ToolStripSeparator9
        ' 
        ToolStripSeparator9.Name = "ToolStripSeparator9"
        ToolStripSeparator9.Size = New Size(6, 23)
        ' 
        ' ToolStripButtontFillAllTestDetailsInDBDetails
        ' 
        ToolStripButtontFillAllTestDetailsInDBDetails.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtontFillAllTestDetailsInDBDetails.Image = CType(resources.GetObject("ToolStripButtontFillAllTestDetailsInDBDetails.Image"), Image)
        ToolStripButtontFillAllTestDetailsInDBDetails.ImageTransparentColor = Color.Magenta
        ToolStripButtontFillAllTestDetailsInDBDetails.Name = "ToolStripButtontFillAllTestDetailsInDBDetails"
        ToolStripButtontFillAllTestDetailsInDBDetails.Size = New Size(196, 20)
        ToolStripButtontFillAllTestDetailsInDBDetails.Text = "Fill all DBs details from design model"
        ToolStripButtontFillAllTestDetailsInDBDetails.Visible = False
        ' 
        ' ToolStripSeparator7
        ' 
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New Size(6, 23)
        ' 
        ' ToolStripSplitButtonMobileEOM
        ' 
        ToolStripSplitButtonMobileEOM.DropDownItems.AddRange(New ToolStripItem() {ImportFromActiveFileToolStripMenuItem, TestResultsToolStripMenuItem, ToolStripSeparator12, SelectActiveFileToolStripMenuItem, DisplayActiveFilesPathToolStripMenuItem})
        ToolStripSplitButtonMobileEOM.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripSplitButtonMobileEOM.Image = CType(resources.GetObject("ToolStripSplitButtonMobileEOM.Image"), Image)
        ToolStripSplitButtonMobileEOM.ImageTransparentColor = Color.Magenta
        ToolStripSplitButtonMobileEOM.Name = "ToolStripSplitButtonMobileEOM"
        ToolStripSplitButtonMobileEOM.Size = New Size(94, 20)
        ToolStripSplitButtonMobileEOM.Text = "MobileEOM"
        ' 
        ' ImportFromActiveFileToolStripMenuItem
        ' 
        ImportFromActiveFileToolStripMenuItem.Name = "ImportFromActiveFileToolStripMenuItem"
        ImportFromActiveFileToolStripMenuItem.Size = New Size(187, 22)
        ImportFromActiveFileToolStripMenuItem.Text = "Import from active file"
        ' 
        ' TestResultsToolStripMenuItem
        ' 
        TestResultsToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {ImportFromActiveFileToAllDBsToolStripMenuItem, ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem})
        TestResultsToolStripMenuItem.Name = "TestResultsToolStripMenuItem"
        TestResultsToolStripMenuItem.Size = New Size(187, 22)
        TestResultsToolStripMenuItem.Text = "Import test results"
        TestResultsToolStripMenuItem.Visible = False
        ' 
        ' ImportFromActiveFileToAllDBsToolStripMenuItem
        ' 
        ImportFromActiveFileToAllDBsToolStripMenuItem.Name = "ImportFromActiveFileToAllDBsToolStripMenuItem"
        ImportFromActiveFileToAllDBsToolStripMenuItem.Size = New Size(134, 22)
        ImportFromActiveFileToAllDBsToolStripMenuItem.Text = "All DBs"
        ' 
        ' ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem
        ' 
        ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem.Name = "ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem"
        ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem.Size = New Size(134, 22)
        ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem.Text = "Selected DB"
        ' 
        ' ToolStripSeparator12
        ' 
        ToolStripSeparator12.Name = "ToolStripSeparator12"
        ToolStripSeparator12.Size = New Size(184, 6)
        ' 
        ' SelectActiveFileToolStripMenuItem
        ' 
        SelectActiveFileToolStripMenuItem.Name = "SelectActiveFileToolStripMenuItem"
        SelectActiveFileToolStripMenuItem.Size = New Size(187, 22)
        SelectActiveFileToolStripMenuItem.Text = "Select active file..."
        ' 
        ' DisplayActiveFilesPathToolStripMenuItem
        ' 
        DisplayActiveFilesPathToolStripMenuItem.Name = "DisplayActiveFilesPathToolStripMenuItem"
        DisplayActiveFilesPathToolStripMenuItem.Size = New Size(187, 22)
        DisplayActiveFilesPathToolStripMenuItem.Text = "Display active file's path"
        ' 
        ' ToolStripSplitButtonImportSumbitedTests
        ' 
        ToolStripSplitButtonImportSumbitedTests.DropDownItems.AddRange(New ToolStripItem() {AllDBsToolStripMenuItem, SelectedDBToolStripMenuItem})
        ToolStripSplitButtonImportSumbitedTests.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripSplitButtonImportSumbitedTests.Image = CType(resources.GetObject("ToolStripSplitButtonImportSumbitedTests.Image"), Image)
        ToolStripSplitButtonImportSumbitedTests.ImageTransparentColor = Color.Magenta
        ToolStripSplitButtonImportSumbitedTests.Name = "ToolStripSplitButtonImportSumbitedTests"
        ToolStripSplitButtonImportSumbitedTests.Size = New Size(166, 20)
        ToolStripSplitButtonImportSumbitedTests.Text = "Import submited test results"
        ToolStripSplitButtonImportSumbitedTests.Visible = False
        ' 
        ' AllDBsToolStripMenuItem
        ' 
        AllDBsToolStripMenuItem.Name = "AllDBsToolStripMenuItem"
        AllDBsToolStripMenuItem.Size = New Size(134, 22)
        AllDBsToolStripMenuItem.Text = "All DBs"
        ' 
        ' SelectedDBToolStripMenuItem
        ' 
        SelectedDBToolStripMenuItem.Name = "SelectedDBToolStripMenuItem"
        SelectedDBToolStripMenuItem.Size = New Size(134, 22)
        SelectedDBToolStripMenuItem.Text = "Selected DB"
        ' 
        ' ToolStripSeparator13
        ' 
        ToolStripSeparator13.Name = "ToolStripSeparator13"
        ToolStripSeparator13.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonProperties
        ' 
        ToolStripButtonProperties.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonProperties.Image = CType(resources.GetObject("ToolStripButtonProperties.Image"), Image)
        ToolStripButtonProperties.ImageTransparentColor = Color.Magenta
        ToolStripButtonProperties.Name = "ToolStripButtonProperties"
        ToolStripButtonProperties.Size = New Size(74, 20)
        ToolStripButtonProperties.Text = "Properties"
        ' 
        ' ToolStripButtonValidations
        ' 
        ToolStripButtonValidations.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonValidations.Image = CType(resources.GetObject("ToolStripButtonValidations.Image"), Image)
        ToolStripButtonValidations.ImageTransparentColor = Color.Magenta
        ToolStripButtonValidations.Name = "ToolStripButtonValidations"
        ToolStripButtonValidations.Size = New Size(78, 20)
        ToolStripButtonValidations.Text = "Validations"
        ' 
        ' CertificateForm
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(ToolStripContainer1)
        Name = "CertificateForm"
        Size = New Size(1352, 729)
        ContextMenuStrip1.ResumeLayout(False)
        ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ResumeLayout(False)
    End Sub

End Class
