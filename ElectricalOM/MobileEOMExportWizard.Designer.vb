<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MobileEOMExportWizard
    Inherits DevExpress.XtraEditors.XtraForm

    'Form remplaçant la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.PageWhat = New DevExpress.XtraWizard.WizardPage()
        Me.RadioGroupWhat = New DevExpress.XtraEditors.RadioGroup()
        Me.PageSource = New DevExpress.XtraWizard.WizardPage()
        Me.LabelSourceNote = New System.Windows.Forms.Label()
        Me.CheckEditObservations = New DevExpress.XtraEditors.CheckEdit()
        Me.RadioGroupSource = New DevExpress.XtraEditors.RadioGroup()
        Me.PageDates = New DevExpress.XtraWizard.WizardPage()
        Me.LabelFound = New System.Windows.Forms.Label()
        Me.DateEditTo = New DevExpress.XtraEditors.DateEdit()
        Me.LabelTo = New System.Windows.Forms.Label()
        Me.DateEditFrom = New DevExpress.XtraEditors.DateEdit()
        Me.LabelFrom = New System.Windows.Forms.Label()
        Me.RadioGroupDates = New DevExpress.XtraEditors.RadioGroup()
        Me.PageDone = New DevExpress.XtraWizard.WizardPage()
        Me.LabelSummary = New System.Windows.Forms.Label()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.PageWhat.SuspendLayout()
        CType(Me.RadioGroupWhat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageSource.SuspendLayout()
        CType(Me.CheckEditObservations.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupSource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageDates.SuspendLayout()
        CType(Me.DateEditTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupDates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageDone.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.Controls.Add(Me.PageWhat)
        Me.WizardControl1.Controls.Add(Me.PageSource)
        Me.WizardControl1.Controls.Add(Me.PageDates)
        Me.WizardControl1.Controls.Add(Me.PageDone)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.PageWhat, Me.PageSource, Me.PageDates, Me.PageDone})
        Me.WizardControl1.Size = New System.Drawing.Size(587, 430)
        Me.WizardControl1.Text = "MobileEOM export"
        '
        'PageWhat
        '
        Me.PageWhat.Controls.Add(Me.RadioGroupWhat)
        Me.PageWhat.DescriptionText = "Choose what goes with the boards and circuits"
        Me.PageWhat.Name = "PageWhat"
        Me.PageWhat.Size = New System.Drawing.Size(555, 287)
        Me.PageWhat.Text = "What to export"
        '
        'RadioGroupWhat
        '
        Me.RadioGroupWhat.Location = New System.Drawing.Point(10, 17)
        Me.RadioGroupWhat.Name = "RadioGroupWhat"
        Me.RadioGroupWhat.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Boards and circuits only"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Boards and circuits, with the certificate information and the test results")})
        Me.RadioGroupWhat.Size = New System.Drawing.Size(530, 74)
        Me.RadioGroupWhat.TabIndex = 0
        '
        'PageSource
        '
        Me.PageSource.Controls.Add(Me.LabelSourceNote)
        Me.PageSource.Controls.Add(Me.CheckEditObservations)
        Me.PageSource.Controls.Add(Me.RadioGroupSource)
        Me.PageSource.DescriptionText = "Choose where the test results come from"
        Me.PageSource.Name = "PageSource"
        Me.PageSource.Size = New System.Drawing.Size(555, 287)
        Me.PageSource.Text = "Test results"
        '
        'LabelSourceNote
        '
        Me.LabelSourceNote.Location = New System.Drawing.Point(10, 136)
        Me.LabelSourceNote.Name = "LabelSourceNote"
        Me.LabelSourceNote.Size = New System.Drawing.Size(530, 40)
        Me.LabelSourceNote.TabIndex = 2
        Me.LabelSourceNote.Text = "A board or circuit the certificate does not have takes its submitted test results." &
    ""
        '
        'CheckEditObservations
        '
        Me.CheckEditObservations.Location = New System.Drawing.Point(10, 101)
        Me.CheckEditObservations.Name = "CheckEditObservations"
        Me.CheckEditObservations.Properties.Caption = "Export the observations and limitations of the certificate"
        Me.CheckEditObservations.Size = New System.Drawing.Size(530, 20)
        Me.CheckEditObservations.TabIndex = 1
        '
        'RadioGroupSource
        '
        Me.RadioGroupSource.Location = New System.Drawing.Point(10, 17)
        Me.RadioGroupSource.Name = "RadioGroupSource"
        Me.RadioGroupSource.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "The submitted test results"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "The active/opened certificate")})
        Me.RadioGroupSource.Size = New System.Drawing.Size(530, 74)
        Me.RadioGroupSource.TabIndex = 0
        '
        'PageDates
        '
        Me.PageDates.Controls.Add(Me.LabelFound)
        Me.PageDates.Controls.Add(Me.DateEditTo)
        Me.PageDates.Controls.Add(Me.LabelTo)
        Me.PageDates.Controls.Add(Me.DateEditFrom)
        Me.PageDates.Controls.Add(Me.LabelFrom)
        Me.PageDates.Controls.Add(Me.RadioGroupDates)
        Me.PageDates.DescriptionText = "Choose the submitted test results to export by the date they were tested"
        Me.PageDates.Name = "PageDates"
        Me.PageDates.Size = New System.Drawing.Size(555, 287)
        Me.PageDates.Text = "Dates of the test results"
        '
        'LabelFound
        '
        Me.LabelFound.Location = New System.Drawing.Point(10, 142)
        Me.LabelFound.Name = "LabelFound"
        Me.LabelFound.Size = New System.Drawing.Size(530, 90)
        Me.LabelFound.TabIndex = 5
        '
        'DateEditTo
        '
        Me.DateEditTo.EditValue = Nothing
        Me.DateEditTo.Location = New System.Drawing.Point(264, 104)
        Me.DateEditTo.Name = "DateEditTo"
        Me.DateEditTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditTo.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditTo.Size = New System.Drawing.Size(120, 20)
        Me.DateEditTo.TabIndex = 4
        '
        'LabelTo
        '
        Me.LabelTo.Location = New System.Drawing.Point(222, 107)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(36, 17)
        Me.LabelTo.TabIndex = 3
        Me.LabelTo.Text = "To"
        '
        'DateEditFrom
        '
        Me.DateEditFrom.EditValue = Nothing
        Me.DateEditFrom.Location = New System.Drawing.Point(80, 104)
        Me.DateEditFrom.Name = "DateEditFrom"
        Me.DateEditFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFrom.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFrom.Size = New System.Drawing.Size(120, 20)
        Me.DateEditFrom.TabIndex = 2
        '
        'LabelFrom
        '
        Me.LabelFrom.Location = New System.Drawing.Point(32, 107)
        Me.LabelFrom.Name = "LabelFrom"
        Me.LabelFrom.Size = New System.Drawing.Size(42, 17)
        Me.LabelFrom.TabIndex = 1
        Me.LabelFrom.Text = "From"
        '
        'RadioGroupDates
        '
        Me.RadioGroupDates.Location = New System.Drawing.Point(10, 17)
        Me.RadioGroupDates.Name = "RadioGroupDates"
        Me.RadioGroupDates.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "All dates: the latest test results of each board and circuit"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Between two dates: the latest test results of each board and circuit tested betwe" &
            "en them")})
        Me.RadioGroupDates.Size = New System.Drawing.Size(530, 74)
        Me.RadioGroupDates.TabIndex = 0
        '
        'PageDone
        '
        Me.PageDone.Controls.Add(Me.LabelSummary)
        Me.PageDone.DescriptionText = "To choose the file and export, click Finish"
        Me.PageDone.Name = "PageDone"
        Me.PageDone.Size = New System.Drawing.Size(555, 287)
        Me.PageDone.Text = "Ready to export"
        '
        'LabelSummary
        '
        Me.LabelSummary.Location = New System.Drawing.Point(10, 17)
        Me.LabelSummary.Name = "LabelSummary"
        Me.LabelSummary.Size = New System.Drawing.Size(530, 200)
        Me.LabelSummary.TabIndex = 0
        '
        'MobileEOMExportWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(587, 430)
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MobileEOMExportWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MobileEOM Export"
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.PageWhat.ResumeLayout(False)
        CType(Me.RadioGroupWhat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageSource.ResumeLayout(False)
        CType(Me.CheckEditObservations.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupSource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageDates.ResumeLayout(False)
        CType(Me.DateEditTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupDates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageDone.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents PageWhat As DevExpress.XtraWizard.WizardPage
    Friend WithEvents RadioGroupWhat As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents PageSource As DevExpress.XtraWizard.WizardPage
    Friend WithEvents RadioGroupSource As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents CheckEditObservations As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelSourceNote As System.Windows.Forms.Label
    Friend WithEvents PageDates As DevExpress.XtraWizard.WizardPage
    Friend WithEvents RadioGroupDates As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LabelFrom As System.Windows.Forms.Label
    Friend WithEvents DateEditFrom As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents DateEditTo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelFound As System.Windows.Forms.Label
    Friend WithEvents PageDone As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LabelSummary As System.Windows.Forms.Label
End Class
