<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportPdfExportWizard
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.PageReports = New DevExpress.XtraWizard.WizardPage()
        Me.ButtonNone = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonAll = New DevExpress.XtraEditors.SimpleButton()
        Me.ListReports = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.PagePages = New DevExpress.XtraWizard.WizardPage()
        Me.LabelPagesNote = New System.Windows.Forms.Label()
        Me.GridPages = New System.Windows.Forms.DataGridView()
        Me.ColumnReport = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnCover = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColumnContents = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColumnFront = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColumnLast = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CheckEditAllLast = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEditAllFront = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEditAllContents = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEditAllCover = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelAll = New System.Windows.Forms.Label()
        Me.PageFolder = New DevExpress.XtraWizard.WizardPage()
        Me.LabelExample = New System.Windows.Forms.Label()
        Me.RadioGroupFolders = New DevExpress.XtraEditors.RadioGroup()
        Me.FolderEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelFolder = New System.Windows.Forms.Label()
        Me.PageDone = New DevExpress.XtraWizard.WizardPage()
        Me.LabelSummary = New System.Windows.Forms.Label()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.PageReports.SuspendLayout()
        CType(Me.ListReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PagePages.SuspendLayout()
        CType(Me.GridPages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditAllLast.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditAllFront.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditAllContents.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditAllCover.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageFolder.SuspendLayout()
        CType(Me.RadioGroupFolders.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FolderEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageDone.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.Controls.Add(Me.PageReports)
        Me.WizardControl1.Controls.Add(Me.PagePages)
        Me.WizardControl1.Controls.Add(Me.PageFolder)
        Me.WizardControl1.Controls.Add(Me.PageDone)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.PageReports, Me.PagePages, Me.PageFolder, Me.PageDone})
        Me.WizardControl1.Size = New System.Drawing.Size(640, 520)
        Me.WizardControl1.Text = "Pdf per report"
        '
        'PageReports
        '
        Me.PageReports.Controls.Add(Me.ButtonNone)
        Me.PageReports.Controls.Add(Me.ButtonAll)
        Me.PageReports.Controls.Add(Me.ListReports)
        Me.PageReports.DescriptionText = "Choose the reports to export: each one is saved in its own PDF file"
        Me.PageReports.Name = "PageReports"
        Me.PageReports.Size = New System.Drawing.Size(608, 377)
        Me.PageReports.Text = "Reports"
        '
        'ButtonNone
        '
        Me.ButtonNone.Location = New System.Drawing.Point(106, 345)
        Me.ButtonNone.Name = "ButtonNone"
        Me.ButtonNone.Size = New System.Drawing.Size(90, 25)
        Me.ButtonNone.TabIndex = 2
        Me.ButtonNone.Text = "Clear all"
        '
        'ButtonAll
        '
        Me.ButtonAll.Location = New System.Drawing.Point(10, 345)
        Me.ButtonAll.Name = "ButtonAll"
        Me.ButtonAll.Size = New System.Drawing.Size(90, 25)
        Me.ButtonAll.TabIndex = 1
        Me.ButtonAll.Text = "Select all"
        '
        'ListReports
        '
        Me.ListReports.CheckOnClick = True
        Me.ListReports.Location = New System.Drawing.Point(10, 10)
        Me.ListReports.Name = "ListReports"
        Me.ListReports.Size = New System.Drawing.Size(588, 328)
        Me.ListReports.TabIndex = 0
        '
        'PagePages
        '
        Me.PagePages.Controls.Add(Me.LabelPagesNote)
        Me.PagePages.Controls.Add(Me.GridPages)
        Me.PagePages.Controls.Add(Me.CheckEditAllLast)
        Me.PagePages.Controls.Add(Me.CheckEditAllFront)
        Me.PagePages.Controls.Add(Me.CheckEditAllContents)
        Me.PagePages.Controls.Add(Me.CheckEditAllCover)
        Me.PagePages.Controls.Add(Me.LabelAll)
        Me.PagePages.DescriptionText = "Choose the pages that go with each report"
        Me.PagePages.Name = "PagePages"
        Me.PagePages.Size = New System.Drawing.Size(608, 377)
        Me.PagePages.Text = "Pages with each report"
        '
        'LabelPagesNote
        '
        Me.LabelPagesNote.Location = New System.Drawing.Point(10, 322)
        Me.LabelPagesNote.Name = "LabelPagesNote"
        Me.LabelPagesNote.Size = New System.Drawing.Size(588, 50)
        Me.LabelPagesNote.TabIndex = 6
        '
        'GridPages
        '
        Me.GridPages.AllowUserToAddRows = False
        Me.GridPages.AllowUserToDeleteRows = False
        Me.GridPages.AllowUserToResizeRows = False
        Me.GridPages.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridPages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridPages.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnReport, Me.ColumnCover, Me.ColumnContents, Me.ColumnFront, Me.ColumnLast})
        Me.GridPages.Location = New System.Drawing.Point(10, 40)
        Me.GridPages.MultiSelect = False
        Me.GridPages.Name = "GridPages"
        Me.GridPages.RowHeadersVisible = False
        Me.GridPages.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GridPages.Size = New System.Drawing.Size(588, 276)
        Me.GridPages.TabIndex = 5
        '
        'ColumnReport
        '
        Me.ColumnReport.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColumnReport.HeaderText = "Report"
        Me.ColumnReport.Name = "ColumnReport"
        Me.ColumnReport.ReadOnly = True
        Me.ColumnReport.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnCover
        '
        Me.ColumnCover.HeaderText = "Cover page"
        Me.ColumnCover.Name = "ColumnCover"
        Me.ColumnCover.Width = 80
        '
        'ColumnContents
        '
        Me.ColumnContents.HeaderText = "Contents"
        Me.ColumnContents.Name = "ColumnContents"
        Me.ColumnContents.Width = 80
        '
        'ColumnFront
        '
        Me.ColumnFront.HeaderText = "Front pages"
        Me.ColumnFront.Name = "ColumnFront"
        Me.ColumnFront.Width = 80
        '
        'ColumnLast
        '
        Me.ColumnLast.HeaderText = "Last pages"
        Me.ColumnLast.Name = "ColumnLast"
        Me.ColumnLast.Width = 80
        '
        'CheckEditAllLast
        '
        Me.CheckEditAllLast.Location = New System.Drawing.Point(478, 12)
        Me.CheckEditAllLast.Name = "CheckEditAllLast"
        Me.CheckEditAllLast.Properties.AllowGrayed = True
        Me.CheckEditAllLast.Properties.Caption = "Last pages"
        Me.CheckEditAllLast.Size = New System.Drawing.Size(110, 20)
        Me.CheckEditAllLast.TabIndex = 4
        '
        'CheckEditAllFront
        '
        Me.CheckEditAllFront.Location = New System.Drawing.Point(362, 12)
        Me.CheckEditAllFront.Name = "CheckEditAllFront"
        Me.CheckEditAllFront.Properties.AllowGrayed = True
        Me.CheckEditAllFront.Properties.Caption = "Front pages"
        Me.CheckEditAllFront.Size = New System.Drawing.Size(110, 20)
        Me.CheckEditAllFront.TabIndex = 3
        '
        'CheckEditAllContents
        '
        Me.CheckEditAllContents.Location = New System.Drawing.Point(246, 12)
        Me.CheckEditAllContents.Name = "CheckEditAllContents"
        Me.CheckEditAllContents.Properties.AllowGrayed = True
        Me.CheckEditAllContents.Properties.Caption = "Contents"
        Me.CheckEditAllContents.Size = New System.Drawing.Size(110, 20)
        Me.CheckEditAllContents.TabIndex = 2
        '
        'CheckEditAllCover
        '
        Me.CheckEditAllCover.Location = New System.Drawing.Point(130, 12)
        Me.CheckEditAllCover.Name = "CheckEditAllCover"
        Me.CheckEditAllCover.Properties.AllowGrayed = True
        Me.CheckEditAllCover.Properties.Caption = "Cover page"
        Me.CheckEditAllCover.Size = New System.Drawing.Size(110, 20)
        Me.CheckEditAllCover.TabIndex = 1
        '
        'LabelAll
        '
        Me.LabelAll.Location = New System.Drawing.Point(10, 15)
        Me.LabelAll.Name = "LabelAll"
        Me.LabelAll.Size = New System.Drawing.Size(114, 17)
        Me.LabelAll.TabIndex = 0
        Me.LabelAll.Text = "For all reports:"
        '
        'PageFolder
        '
        Me.PageFolder.Controls.Add(Me.LabelExample)
        Me.PageFolder.Controls.Add(Me.RadioGroupFolders)
        Me.PageFolder.Controls.Add(Me.FolderEdit)
        Me.PageFolder.Controls.Add(Me.LabelFolder)
        Me.PageFolder.DescriptionText = "Choose where the PDF files are saved"
        Me.PageFolder.Name = "PageFolder"
        Me.PageFolder.Size = New System.Drawing.Size(608, 377)
        Me.PageFolder.Text = "Folder"
        '
        'LabelExample
        '
        Me.LabelExample.Location = New System.Drawing.Point(10, 160)
        Me.LabelExample.Name = "LabelExample"
        Me.LabelExample.Size = New System.Drawing.Size(588, 120)
        Me.LabelExample.TabIndex = 3
        '
        'RadioGroupFolders
        '
        Me.RadioGroupFolders.Location = New System.Drawing.Point(10, 75)
        Me.RadioGroupFolders.Name = "RadioGroupFolders"
        Me.RadioGroupFolders.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "All the files in this folder"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Each file in a folder named after its report, in this folder")})
        Me.RadioGroupFolders.Size = New System.Drawing.Size(588, 70)
        Me.RadioGroupFolders.TabIndex = 2
        '
        'FolderEdit
        '
        Me.FolderEdit.Location = New System.Drawing.Point(10, 38)
        Me.FolderEdit.Name = "FolderEdit"
        Me.FolderEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.FolderEdit.Size = New System.Drawing.Size(588, 20)
        Me.FolderEdit.TabIndex = 1
        '
        'LabelFolder
        '
        Me.LabelFolder.Location = New System.Drawing.Point(10, 17)
        Me.LabelFolder.Name = "LabelFolder"
        Me.LabelFolder.Size = New System.Drawing.Size(300, 17)
        Me.LabelFolder.TabIndex = 0
        Me.LabelFolder.Text = "Folder"
        '
        'PageDone
        '
        Me.PageDone.Controls.Add(Me.LabelSummary)
        Me.PageDone.DescriptionText = "To make the PDF files, click Finish"
        Me.PageDone.Name = "PageDone"
        Me.PageDone.Size = New System.Drawing.Size(608, 377)
        Me.PageDone.Text = "Ready to export"
        '
        'LabelSummary
        '
        Me.LabelSummary.Location = New System.Drawing.Point(10, 17)
        Me.LabelSummary.Name = "LabelSummary"
        Me.LabelSummary.Size = New System.Drawing.Size(588, 350)
        Me.LabelSummary.TabIndex = 0
        '
        'ReportPdfExportWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(640, 520)
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportPdfExportWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Pdf per report"
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.PageReports.ResumeLayout(False)
        CType(Me.ListReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PagePages.ResumeLayout(False)
        CType(Me.GridPages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditAllLast.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditAllFront.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditAllContents.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditAllCover.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageFolder.ResumeLayout(False)
        CType(Me.RadioGroupFolders.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FolderEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageDone.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents PageReports As DevExpress.XtraWizard.WizardPage
    Friend WithEvents ListReports As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents ButtonAll As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonNone As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PagePages As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LabelAll As System.Windows.Forms.Label
    Friend WithEvents CheckEditAllCover As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEditAllContents As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEditAllFront As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEditAllLast As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridPages As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnCover As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColumnContents As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColumnFront As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColumnLast As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LabelPagesNote As System.Windows.Forms.Label
    Friend WithEvents PageFolder As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LabelFolder As System.Windows.Forms.Label
    Friend WithEvents FolderEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents RadioGroupFolders As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LabelExample As System.Windows.Forms.Label
    Friend WithEvents PageDone As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LabelSummary As System.Windows.Forms.Label
End Class
