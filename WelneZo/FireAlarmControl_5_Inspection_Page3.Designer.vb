<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarmControl_5_Inspection_Page3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_5_Inspection_Page3))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckEdit_RelevantDetails = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit_OutstandingDefects = New DevExpress.XtraEditors.CheckEdit()
        Me.TextEdit_InspectionDates = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.MemoEdit_GeneralCondition = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.I_NextInspection = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.RelatedReferenceDocumentsGeneral1 = New WelneZo.RelatedReferenceDocumentsGeneral()
        Me.ComboBoxEdit_FalseAlarms = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_FalseAlarmsPerAnnum = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.CheckEdit_RelevantDetails.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit_OutstandingDefects.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_InspectionDates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEdit_GeneralCondition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.I_NextInspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_FalseAlarms.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_FalseAlarmsPerAnnum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEdit_FalseAlarmsPerAnnum)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEdit_FalseAlarms)
        Me.GroupControl1.Controls.Add(Me.LabelControl11)
        Me.GroupControl1.Controls.Add(Me.LabelControl10)
        Me.GroupControl1.Controls.Add(Me.LabelControl9)
        Me.GroupControl1.Controls.Add(Me.LabelControl8)
        Me.GroupControl1.Controls.Add(Me.CheckEdit_RelevantDetails)
        Me.GroupControl1.Controls.Add(Me.CheckEdit_OutstandingDefects)
        Me.GroupControl1.Controls.Add(Me.TextEdit_InspectionDates)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.MemoEdit_GeneralCondition)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Location = New System.Drawing.Point(4, 4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(979, 329)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "8. SUMMARY OF THE INSPECTION AND SERVICING"
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(6, 310)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(231, 13)
        Me.LabelControl11.TabIndex = 12
        Me.LabelControl11.Text = "(for Category M systems enter ""Not Applicable"")"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(7, 291)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(462, 13)
        Me.LabelControl10.TabIndex = 10
        Me.LabelControl10.Text = "This number of false alarms equates to false alarms per 100 automatic fire detecto" & _
    "rs per annum:"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(217, 263)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(129, 13)
        Me.LabelControl9.TabIndex = 9
        Me.LabelControl9.Text = "false alarms have occured."
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(7, 263)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(131, 13)
        Me.LabelControl8.TabIndex = 7
        Me.LabelControl8.Text = "During the past 12 months:"
        '
        'CheckEdit_RelevantDetails
        '
        Me.CheckEdit_RelevantDetails.Location = New System.Drawing.Point(7, 238)
        Me.CheckEdit_RelevantDetails.Name = "CheckEdit_RelevantDetails"
        Me.CheckEdit_RelevantDetails.Properties.Caption = "Relevant details of the work carried out and faults identified have been entered i" & _
    "n the system log book"
        Me.CheckEdit_RelevantDetails.Properties.ImageOptions.ImageChecked = My.Resources.Resources.TICK_16
        Me.CheckEdit_RelevantDetails.Properties.ImageOptions.ImageGrayed = My.Resources.Resources.icon_x_16
        Me.CheckEdit_RelevantDetails.Size = New System.Drawing.Size(518, 19)
        Me.CheckEdit_RelevantDetails.TabIndex = 6
        '
        'CheckEdit_OutstandingDefects
        '
        Me.CheckEdit_OutstandingDefects.Location = New System.Drawing.Point(7, 213)
        Me.CheckEdit_OutstandingDefects.Name = "CheckEdit_OutstandingDefects"
        Me.CheckEdit_OutstandingDefects.Properties.Caption = "Outstanding defects reported to responsible person"
        Me.CheckEdit_OutstandingDefects.Size = New System.Drawing.Size(294, 19)
        Me.CheckEdit_OutstandingDefects.TabIndex = 5
        '
        'TextEdit_InspectionDates
        '
        Me.TextEdit_InspectionDates.Location = New System.Drawing.Point(201, 190)
        Me.TextEdit_InspectionDates.Name = "TextEdit_InspectionDates"
        Me.TextEdit_InspectionDates.Size = New System.Drawing.Size(208, 20)
        Me.TextEdit_InspectionDates.TabIndex = 4
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(7, 194)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(189, 13)
        Me.LabelControl7.TabIndex = 3
        Me.LabelControl7.Text = "Date(s) of the inspection and servicing:"
        '
        'MemoEdit_GeneralCondition
        '
        Me.MemoEdit_GeneralCondition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEdit_GeneralCondition.Location = New System.Drawing.Point(7, 103)
        Me.MemoEdit_GeneralCondition.Name = "MemoEdit_GeneralCondition"
        Me.MemoEdit_GeneralCondition.Size = New System.Drawing.Size(967, 74)
        Me.MemoEdit_GeneralCondition.TabIndex = 2
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(6, 83)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(273, 13)
        Me.LabelControl6.TabIndex = 1
        Me.LabelControl6.Text = "General condition of the fire detection and alarm system:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl5.Location = New System.Drawing.Point(5, 23)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(965, 52)
        Me.LabelControl5.TabIndex = 0
        Me.LabelControl5.Text = resources.GetString("LabelControl5.Text")
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl2.AppearanceCaption.Options.UseFont = True
        Me.GroupControl2.Controls.Add(Me.I_NextInspection)
        Me.GroupControl2.Controls.Add(Me.LabelControl26)
        Me.GroupControl2.Controls.Add(Me.LabelControl24)
        Me.GroupControl2.Controls.Add(Me.LabelControl25)
        Me.GroupControl2.Location = New System.Drawing.Point(4, 340)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(978, 126)
        Me.GroupControl2.TabIndex = 6
        Me.GroupControl2.Text = "9. NEXT INSPECTION AND SERVICING"
        '
        'I_NextInspection
        '
        Me.I_NextInspection.Location = New System.Drawing.Point(5, 55)
        Me.I_NextInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.I_NextInspection.Name = "I_NextInspection"
        Me.I_NextInspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.I_NextInspection.Properties.Appearance.Options.UseFont = True
        Me.I_NextInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.I_NextInspection.Properties.Items.AddRange(New Object() {"10 Years", "10 Years or change of tenant/owner", "5 Years", "5 Years or change of tenant/owner", "4 Years", "4 Years or change of tenant/owner", "3 Years", "2 Years", "18 Months", "12 Months", "6 Months", "3 Months", "2 Months", "6 Weeks", "5 Weeks", "4 Weeks", "3 Weeks", "2 Weeks", "1 Week"})
        Me.I_NextInspection.Size = New System.Drawing.Size(296, 20)
        Me.I_NextInspection.TabIndex = 16
        '
        'LabelControl26
        '
        Me.LabelControl26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(309, 58)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(306, 13)
        Me.LabelControl26.TabIndex = 15
        Me.LabelControl26.Text = "(Enter interval in terms of years, months or weeks, as appropriate)"
        '
        'LabelControl24
        '
        Me.LabelControl24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl24.Location = New System.Drawing.Point(9, 27)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(953, 26)
        Me.LabelControl24.TabIndex = 14
        Me.LabelControl24.Text = "Based upon risk assessment, taking into account the type of system and the environ" & _
    "ment, I/We recommend that this installation is further inspected and serviced aft" & _
    "er an interval of not more than:"
        '
        'LabelControl25
        '
        Me.LabelControl25.Anchor = CType((((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl25.Location = New System.Drawing.Point(8, 77)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(971, 39)
        Me.LabelControl25.TabIndex = 1
        Me.LabelControl25.Text = resources.GetString("LabelControl25.Text")
        '
        'RelatedReferenceDocumentsGeneral1
        '
        Me.RelatedReferenceDocumentsGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RelatedReferenceDocumentsGeneral1.Location = New System.Drawing.Point(4, 473)
        Me.RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        Me.RelatedReferenceDocumentsGeneral1.Size = New System.Drawing.Size(978, 116)
        Me.RelatedReferenceDocumentsGeneral1.TabIndex = 5
        Me.RelatedReferenceDocumentsGeneral1.Title = "10. RELATED REFERENCE DOCUMENTS"
        '
        'ComboBoxEdit_FalseAlarms
        '
        Me.ComboBoxEdit_FalseAlarms.Location = New System.Drawing.Point(144, 260)
        Me.ComboBoxEdit_FalseAlarms.Name = "ComboBoxEdit_FalseAlarms"
        Me.ComboBoxEdit_FalseAlarms.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_FalseAlarms.Properties.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "N/A"})
        Me.ComboBoxEdit_FalseAlarms.Size = New System.Drawing.Size(67, 20)
        Me.ComboBoxEdit_FalseAlarms.TabIndex = 13
        '
        'ComboBoxEdit_FalseAlarmsPerAnnum
        '
        Me.ComboBoxEdit_FalseAlarmsPerAnnum.Location = New System.Drawing.Point(475, 288)
        Me.ComboBoxEdit_FalseAlarmsPerAnnum.Name = "ComboBoxEdit_FalseAlarmsPerAnnum"
        Me.ComboBoxEdit_FalseAlarmsPerAnnum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_FalseAlarmsPerAnnum.Properties.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "N/A"})
        Me.ComboBoxEdit_FalseAlarmsPerAnnum.Size = New System.Drawing.Size(67, 20)
        Me.ComboBoxEdit_FalseAlarmsPerAnnum.TabIndex = 14
        '
        'FireAlarmControl_5_Inspection_Page3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.RelatedReferenceDocumentsGeneral1)
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "FireAlarmControl_5_Inspection_Page3"
        Me.Size = New System.Drawing.Size(986, 600)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.CheckEdit_RelevantDetails.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit_OutstandingDefects.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_InspectionDates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEdit_GeneralCondition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.I_NextInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_FalseAlarms.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_FalseAlarmsPerAnnum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MemoEdit_GeneralCondition As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit_OutstandingDefects As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TextEdit_InspectionDates As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit_RelevantDetails As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RelatedReferenceDocumentsGeneral1 As RelatedReferenceDocumentsGeneral
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents I_NextInspection As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl24 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl25 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit_FalseAlarmsPerAnnum As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_FalseAlarms As DevExpress.XtraEditors.ComboBoxEdit

End Class
