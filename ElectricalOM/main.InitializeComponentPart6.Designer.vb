Partial Class main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabPageCircuitsDetails.Tag = "2"
        Me.TabPageCircuitsDetails.Text = "Επιλογές κυκλωμάτων"
        '
        'TabPageDiscriminationStudy
        '
        Me.TabPageDiscriminationStudy.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageDiscriminationStudy.ImageIndex = 3
        Me.TabPageDiscriminationStudy.Location = New System.Drawing.Point(4, 31)
        Me.TabPageDiscriminationStudy.Name = "TabPageDiscriminationStudy"
        Me.TabPageDiscriminationStudy.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDiscriminationStudy.Size = New System.Drawing.Size(949, 648)
        Me.TabPageDiscriminationStudy.TabIndex = 3
        Me.TabPageDiscriminationStudy.Tag = "3"
        Me.TabPageDiscriminationStudy.Text = "Μελέτη επιλεκτικότητας"
        '
        'TabPageReports
        '
        Me.TabPageReports.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageReports.Controls.Add(Me.Reportview1)
        Me.TabPageReports.ImageIndex = 4
        Me.TabPageReports.Location = New System.Drawing.Point(4, 31)
        Me.TabPageReports.Name = "TabPageReports"
        Me.TabPageReports.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageReports.Size = New System.Drawing.Size(949, 648)
        Me.TabPageReports.TabIndex = 4
        Me.TabPageReports.Tag = "4"
        Me.TabPageReports.Text = "Αναφορές"
        '
        'Reportview1
        '
        Me.Reportview1.AutoScroll = True
        Me.Reportview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Reportview1.Location = New System.Drawing.Point(3, 3)
        Me.Reportview1.Name = "Reportview1"
        Me.Reportview1.Size = New System.Drawing.Size(943, 642)
        Me.Reportview1.TabIndex = 0
        '
        'ImageListTabs
        '
        Me.ImageListTabs.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListTabs.ImageStream = CType(resources.GetObject("ImageListTabs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTabs.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolStripContainer3
        '
        '
        'ToolStripContainer3.ContentPanel
        '
        Me.ToolStripContainer3.ContentPanel.Controls.Add(Me.DataGridViewErrors)
        Me.ToolStripContainer3.ContentPanel.Size = New System.Drawing.Size(957, 74)
        Me.ToolStripContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer3.Name = "ToolStripContainer3"
        Me.ToolStripContainer3.Size = New System.Drawing.Size(957, 120)
        Me.ToolStripContainer3.TabIndex = 126
        Me.ToolStripContainer3.Text = "ToolStripContainer3"
        '
        'ToolStripContainer3.TopToolStripPanel
        '
        Me.ToolStripContainer3.TopToolStripPanel.Controls.Add(Me.ToolStripWarnings)
        '
        'DataGridViewErrors
        '
        Me.DataGridViewErrors.AllowUserToAddRows = False
        Me.DataGridViewErrors.AllowUserToDeleteRows = False
        Me.DataGridViewErrors.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewErrors.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridViewErrors.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewErrors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewErrors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnTreeImage, Me.ColumnElement, Me.ColumnType, Me.ColumnErrorMessage, Me.ColumnElementName})
        Me.DataGridViewErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewErrors.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewErrors.MultiSelect = False
        Me.DataGridViewErrors.Name = "DataGridViewErrors"
        Me.DataGridViewErrors.ReadOnly = True
        Me.DataGridViewErrors.RowHeadersVisible = False
        Me.DataGridViewErrors.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewErrors.Size = New System.Drawing.Size(957, 74)
        Me.DataGridViewErrors.TabIndex = 124
        '
        'ColumnTreeImage
        '
        Me.ColumnTreeImage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnTreeImage.HeaderText = "..."
        Me.ColumnTreeImage.Name = "ColumnTreeImage"
        Me.ColumnTreeImage.ReadOnly = True
        Me.ColumnTreeImage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnTreeImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColumnTreeImage.Width = 40
        '
        'ColumnElement
        '
        Me.ColumnElement.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnElement.DefaultCellStyle = DataGridViewCellStyle16
        Me.ColumnElement.HeaderText = "Στοιχείο"
        Me.ColumnElement.Name = "ColumnElement"
        Me.ColumnElement.ReadOnly = True
        Me.ColumnElement.Width = 400
        '
        'ColumnType
        '
        Me.ColumnType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnType.DefaultCellStyle = DataGridViewCellStyle17
        Me.ColumnType.HeaderText = "Τύπος"
        Me.ColumnType.Name = "ColumnType"
        Me.ColumnType.ReadOnly = True
        '
        'ColumnErrorMessage
        '
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnErrorMessage.DefaultCellStyle = DataGridViewCellStyle18
        Me.ColumnErrorMessage.HeaderText = "Μήνυμα"
        Me.ColumnErrorMessage.Name = "ColumnErrorMessage"
        Me.ColumnErrorMessage.ReadOnly = True
        '
        'ColumnElementName
        '
        Me.ColumnElementName.HeaderText = "ElementName"
        Me.ColumnElementName.Name = "ColumnElementName"
        Me.ColumnElementName.ReadOnly = True
        Me.ColumnElementName.Visible = False
        '
        'ToolStripWarnings
        '
        Me.ToolStripWarnings.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripWarnings.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripWarnings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonExtractWarnings, Me.ToolStripSeparator92, Me.ToolStripButtonShowWarnings, Me.ToolStripButtonShowCritical, Me.ToolStripSeparator48, Me.ToolStripComboBoxWarningsType, Me.ToolStripSeparator47, Me.ToolStripButtonWarningsCalculations, Me.ToolStripButtonWarningsLoad, Me.ToolStripButtonWarningsVoltageDrop, Me.ToolStripButtonWarningsDiscrimination, Me.ToolStripButtonWarningsOther, Me.ToolStripButtonTestResults, Me.ToolStripSeparator41, Me.ToolStripButtonOnlySelectedElementWarning, Me.ToolStripSeparator49, Me.ToolStripButtonPrintWarnings, Me.ToolStripButtonWarningsExportExcel})
        Me.ToolStripWarnings.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripWarnings.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripWarnings.Name = "ToolStripWarnings"
        Me.ToolStripWarnings.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripWarnings.Size = New System.Drawing.Size(957, 46)
        Me.ToolStripWarnings.Stretch = True
        Me.ToolStripWarnings.TabIndex = 125
        Me.ToolStripWarnings.Text = "ToolStrip3"
        '
        'ToolStripButtonExtractWarnings
        '
        Me.ToolStripButtonExtractWarnings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExtractWarnings.Image = CType(resources.GetObject("ToolStripButtonExtractWarnings.Image"), System.Drawing.Image)
        Me.ToolStripButtonExtractWarnings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExtractWarnings.Name = "ToolStripButtonExtractWarnings"
        Me.ToolStripButtonExtractWarnings.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonExtractWarnings.Text = "Extract window"
        Me.ToolStripButtonExtractWarnings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator92
        '
        Me.ToolStripSeparator92.Name = "ToolStripSeparator92"
        Me.ToolStripSeparator92.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonShowWarnings
        '
        Me.ToolStripButtonShowWarnings.Checked = True
        Me.ToolStripButtonShowWarnings.CheckOnClick = True
        Me.ToolStripButtonShowWarnings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonShowWarnings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonShowWarnings.Image = CType(resources.GetObject("ToolStripButtonShowWarnings.Image"), System.Drawing.Image)
        Me.ToolStripButtonShowWarnings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonShowWarnings.Name = "ToolStripButtonShowWarnings"
        Me.ToolStripButtonShowWarnings.Size = New System.Drawing.Size(110, 20)
        Me.ToolStripButtonShowWarnings.Text = "Προειδοποιήσεις"
        '
        'ToolStripButtonShowCritical
        '
        Me.ToolStripButtonShowCritical.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonShowCritical.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonShowCritical.Name = "ToolStripButtonShowCritical"
        Me.ToolStripButtonShowCritical.Size = New System.Drawing.Size(66, 17)
        Me.ToolStripButtonShowCritical.Text = "Κρίσιμες: 0"
        Me.ToolStripButtonShowCritical.Visible = False
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripComboBoxWarningsType
        '
        Me.ToolStripComboBoxWarningsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxWarningsType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripComboBoxWarningsType.Items.AddRange(New Object() {"Όλες", "Κρίσιμες", "Σοβαρές", "Απλές", "Καμία"})
        Me.ToolStripComboBoxWarningsType.Name = "ToolStripComboBoxWarningsType"
        Me.ToolStripComboBoxWarningsType.Size = New System.Drawing.Size(121, 21)
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonWarningsCalculations
        '
        Me.ToolStripButtonWarningsCalculations.Checked = True
        Me.ToolStripButtonWarningsCalculations.CheckOnClick = True
        Me.ToolStripButtonWarningsCalculations.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonWarningsCalculations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonWarningsCalculations.Image = CType(resources.GetObject("ToolStripButtonWarningsCalculations.Image"), System.Drawing.Image)
        Me.ToolStripButtonWarningsCalculations.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWarningsCalculations.Name = "ToolStripButtonWarningsCalculations"
        Me.ToolStripButtonWarningsCalculations.Size = New System.Drawing.Size(89, 20)
        Me.ToolStripButtonWarningsCalculations.Tag = "0"
        Me.ToolStripButtonWarningsCalculations.Text = "Υπολογισμοί"
        '
        'ToolStripButtonWarningsLoad
        '
        Me.ToolStripButtonWarningsLoad.Checked = True
        Me.ToolStripButtonWarningsLoad.CheckOnClick = True
        Me.ToolStripButtonWarningsLoad.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonWarningsLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonWarningsLoad.Image = CType(resources.GetObject("ToolStripButtonWarningsLoad.Image"), System.Drawing.Image)
        Me.ToolStripButtonWarningsLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWarningsLoad.Name = "ToolStripButtonWarningsLoad"
        Me.ToolStripButtonWarningsLoad.Size = New System.Drawing.Size(64, 20)
        Me.ToolStripButtonWarningsLoad.Tag = "1"
        Me.ToolStripButtonWarningsLoad.Text = "Φορτίο"
        '
        'ToolStripButtonWarningsVoltageDrop
        '
        Me.ToolStripButtonWarningsVoltageDrop.Checked = True
        Me.ToolStripButtonWarningsVoltageDrop.CheckOnClick = True
        Me.ToolStripButtonWarningsVoltageDrop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonWarningsVoltageDrop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonWarningsVoltageDrop.Image = CType(resources.GetObject("ToolStripButtonWarningsVoltageDrop.Image"), System.Drawing.Image)
        Me.ToolStripButtonWarningsVoltageDrop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWarningsVoltageDrop.Name = "ToolStripButtonWarningsVoltageDrop"
        Me.ToolStripButtonWarningsVoltageDrop.Size = New System.Drawing.Size(96, 20)
        Me.ToolStripButtonWarningsVoltageDrop.Tag = "2"
        Me.ToolStripButtonWarningsVoltageDrop.Text = "Πτώση τάσης"
        '
        'ToolStripButtonWarningsDiscrimination
        '
        Me.ToolStripButtonWarningsDiscrimination.Checked = True
        Me.ToolStripButtonWarningsDiscrimination.CheckOnClick = True
        Me.ToolStripButtonWarningsDiscrimination.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonWarningsDiscrimination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonWarningsDiscrimination.Image = CType(resources.GetObject("ToolStripButtonWarningsDiscrimination.Image"), System.Drawing.Image)
        Me.ToolStripButtonWarningsDiscrimination.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWarningsDiscrimination.Name = "ToolStripButtonWarningsDiscrimination"
        Me.ToolStripButtonWarningsDiscrimination.Size = New System.Drawing.Size(103, 20)
        Me.ToolStripButtonWarningsDiscrimination.Tag = "3"
        Me.ToolStripButtonWarningsDiscrimination.Text = "Επιλεκτικότητα"
        '
        'ToolStripButtonWarningsOther
        '
        Me.ToolStripButtonWarningsOther.Checked = True
        Me.ToolStripButtonWarningsOther.CheckOnClick = True
        Me.ToolStripButtonWarningsOther.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonWarningsOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonWarningsOther.Image = CType(resources.GetObject("ToolStripButtonWarningsOther.Image"), System.Drawing.Image)
        Me.ToolStripButtonWarningsOther.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWarningsOther.Name = "ToolStripButtonWarningsOther"
        Me.ToolStripButtonWarningsOther.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripButtonWarningsOther.Tag = "4"
        Me.ToolStripButtonWarningsOther.Text = "Λοιπά"
        '
        'ToolStripButtonTestResults
        '
        Me.ToolStripButtonTestResults.CheckOnClick = True
        Me.ToolStripButtonTestResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonTestResults.Image = CType(resources.GetObject("ToolStripButtonTestResults.Image"), System.Drawing.Image)
        Me.ToolStripButtonTestResults.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTestResults.Name = "ToolStripButtonTestResults"
        Me.ToolStripButtonTestResults.Size = New System.Drawing.Size(81, 20)
        Me.ToolStripButtonTestResults.Tag = "5"
        Me.ToolStripButtonTestResults.Text = "Μετρήσεις"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonOnlySelectedElementWarning
        '
        Me.ToolStripButtonOnlySelectedElementWarning.CheckOnClick = True
        Me.ToolStripButtonOnlySelectedElementWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonOnlySelectedElementWarning.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOnlySelectedElementWarning.Name = "ToolStripButtonOnlySelectedElementWarning"
        Me.ToolStripButtonOnlySelectedElementWarning.Size = New System.Drawing.Size(113, 17)
        Me.ToolStripButtonOnlySelectedElementWarning.Tag = "4"
        Me.ToolStripButtonOnlySelectedElementWarning.Text = "Επιλεγμένο στοιχείο"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonPrintWarnings
        '
        Me.ToolStripButtonPrintWarnings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonPrintWarnings.Image = CType(resources.GetObject("ToolStripButtonPrintWarnings.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrintWarnings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrintWarnings.Name = "ToolStripButtonPrintWarnings"
        Me.ToolStripButtonPrintWarnings.Size = New System.Drawing.Size(77, 20)
        Me.ToolStripButtonPrintWarnings.Text = "Εκτύπωση"
        '
        'ToolStripButtonWarningsExportExcel
        '
        Me.ToolStripButtonWarningsExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonWarningsExportExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonWarningsExportExcel.Image = CType(resources.GetObject("ToolStripButtonWarningsExportExcel.Image"), System.Drawing.Image)
        Me.ToolStripButtonWarningsExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWarningsExportExcel.Name = "ToolStripButtonWarningsExportExcel"
        Me.ToolStripButtonWarningsExportExcel.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonWarningsExportExcel.Text = "Export to excel"
        '
        'ImageList5
        '
        Me.ImageList5.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList5.ImageSize = New System.Drawing.Size(18, 12)
        Me.ImageList5.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList6
        '
        Me.ImageList6.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList6.ImageSize = New System.Drawing.Size(48, 32)
        Me.ImageList6.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListError
        '
        Me.ImageListError.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListError.ImageStream = CType(resources.GetObject("ImageListError.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListError.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.CheckOnClick = True
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripButton3.Text = "Κρίσιμες"
        '
        'AutoSaveTimer
        '
        Me.AutoSaveTimer.Interval = 900000
        '
        'SplashScreenManager1
        '
        Me.SplashScreenManager1.ClosingDelay = 500
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer2)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1264, 831)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1264, 881)
        Me.ToolStripContainer1.TabIndex = 34
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonFindNext, Me.ToolStripSeparator28, Me.ToolStripButtonFind, Me.ToolStripButtonReg, Me.ToolStripSeparator69, Me.ToolStripTextBox1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1264, 25)
        Me.StatusStrip1.Stretch = True
        Me.StatusStrip1.TabIndex = 0
        '
        'ToolStripButtonFindNext
        '
        Me.ToolStripButtonFindNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonFindNext.AutoToolTip = False
        Me.ToolStripButtonFindNext.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripButtonFindNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFindNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonFindNext.Image = CType(resources.GetObject("ToolStripButtonFindNext.Image"), System.Drawing.Image)
        Me.ToolStripButtonFindNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFindNext.Name = "ToolStripButtonFindNext"
        Me.ToolStripButtonFindNext.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripButtonFindNext.Text = "Find Next"
        Me.ToolStripButtonFindNext.Visible = False
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonFind
        '
        Me.ToolStripButtonFind.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonFind.AutoToolTip = False
        Me.ToolStripButtonFind.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripButtonFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonFind.Image = CType(resources.GetObject("ToolStripButtonFind.Image"), System.Drawing.Image)
        Me.ToolStripButtonFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFind.Name = "ToolStripButtonFind"
        Me.ToolStripButtonFind.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripButtonReg
        '
        Me.ToolStripButtonReg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonReg.Image = CType(resources.GetObject("ToolStripButtonReg.Image"), System.Drawing.Image)
        Me.ToolStripButtonReg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonReg.Name = "ToolStripButtonReg"
        Me.ToolStripButtonReg.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripButtonReg.Text = "Reg"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(150, 25)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Enabled = False
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripStatusLabel1.Image = CType(resources.GetObject("ToolStripStatusLabel1.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripStatusLabel1.Text = "Ready"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.HeaderText = "..."
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn1.HeaderText = "Στοιχείο"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn2.HeaderText = "Τύπος"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn3.HeaderText = "Μήνυμα"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 147
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "ElementName"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'ConductorDesignColumn
        '
        Me.ConductorDesignColumn.HeaderText = "Conductor Design"
        Me.ConductorDesignColumn.Name = "ConductorDesignColumn"
        Me.ConductorDesignColumn.ReadOnly = True
        Me.ConductorDesignColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ConductorTypeColumn
        '
        Me.ConductorTypeColumn.HeaderText = "Conductor Type"
        Me.ConductorTypeColumn.Name = "ConductorTypeColumn"
        Me.ConductorTypeColumn.ReadOnly = True
        Me.ConductorTypeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ProtectiveDevicesColumn
        '
        Me.ProtectiveDevicesColumn.HeaderText = "Protective Devices"
        Me.ProtectiveDevicesColumn.Name = "ProtectiveDevicesColumn"
        Me.ProtectiveDevicesColumn.ReadOnly = True
        Me.ProtectiveDevicesColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(1264, 881)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "main"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ElectricalOM"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStripContainer2.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer2.ResumeLayout(False)
        Me.ToolStripContainer2.PerformLayout()
        Me.SplitContainerTree.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerTree.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPageSchematic.ResumeLayout(False)
        Me.ToolStripContainerSchematic.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainerSchematic.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainerSchematic.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainerSchematic.ResumeLayout(False)
        Me.ToolStripContainerSchematic.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageProperties.ResumeLayout(False)
        Me.SplitContainerPropertiesTab.Panel1.ResumeLayout(False)
        Me.SplitContainerPropertiesTab.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerPropertiesTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerPropertiesTab.ResumeLayout(False)
        Me.TabPageSymbols.ResumeLayout(False)
        Me.TabPageInfoLoad.ResumeLayout(False)
        Me.TabPageInfoVD.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPageReports.ResumeLayout(False)
        Me.ToolStripContainer3.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer3.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer3.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer3.ResumeLayout(False)
        Me.ToolStripContainer3.PerformLayout()
        CType(Me.DataGridViewErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripWarnings.ResumeLayout(False)
        Me.ToolStripWarnings.PerformLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
