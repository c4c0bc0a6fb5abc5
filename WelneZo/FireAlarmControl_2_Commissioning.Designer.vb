<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarmControl_2_Commissioning
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_2_Commissioning))
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.weeks = New DevExpress.XtraEditors.TextEdit
        Me.next_visit = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.work_completed = New DevExpress.XtraEditors.TextEdit
        Me.Specs_by = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.CheckEdit5 = New DevExpress.XtraEditors.CheckEdit
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl
        Me.CheckEdit4 = New DevExpress.XtraEditors.CheckEdit
        Me.CheckEdit3 = New DevExpress.XtraEditors.CheckEdit
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.ElectricalContractorDetailsGeneral1 = New WelneZo.ElectricalContractorDetailsGeneral
        Me.CerficateAcceptanceGeneral1 = New WelneZo.CerficateAcceptanceGeneral
        Me.RelatedReferenceDocumentsGeneral1 = New WelneZo.RelatedReferenceDocumentsGeneral
        Me.InstallationInfoGeneral1 = New WelneZo.InstallationInfoGeneral
        Me.ClientInfoGeneral1 = New WelneZo.ClientInfoGeneral
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.weeks.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.next_visit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.work_completed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Specs_by.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.weeks)
        Me.GroupControl2.Controls.Add(Me.next_visit)
        Me.GroupControl2.Controls.Add(Me.LabelControl2)
        Me.GroupControl2.Controls.Add(Me.work_completed)
        Me.GroupControl2.Controls.Add(Me.Specs_by)
        Me.GroupControl2.Controls.Add(Me.LabelControl1)
        Me.GroupControl2.Controls.Add(Me.CheckEdit5)
        Me.GroupControl2.Controls.Add(Me.LabelControl6)
        Me.GroupControl2.Controls.Add(Me.CheckEdit4)
        Me.GroupControl2.Controls.Add(Me.CheckEdit3)
        Me.GroupControl2.Controls.Add(Me.CheckEdit2)
        Me.GroupControl2.Controls.Add(Me.CheckEdit1)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Location = New System.Drawing.Point(4, 320)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(855, 400)
        Me.GroupControl2.TabIndex = 3
        Me.GroupControl2.Text = "SYSTEM EXAMINATION AND RECOMMENDATIONS"
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(5, 361)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(599, 29)
        Me.LabelControl5.TabIndex = 61
        Me.LabelControl5.Text = resources.GetString("LabelControl5.Text")
        '
        'LabelControl4
        '
        Me.LabelControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl4.Location = New System.Drawing.Point(126, 337)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl4.TabIndex = 60
        Me.LabelControl4.Text = "weeks"
        '
        'weeks
        '
        Me.weeks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.weeks.Location = New System.Drawing.Point(5, 334)
        Me.weeks.Name = "weeks"
        Me.weeks.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.weeks.Properties.Appearance.Options.UseFont = True
        Me.weeks.Size = New System.Drawing.Size(114, 20)
        Me.weeks.TabIndex = 58
        '
        'next_visit
        '
        Me.next_visit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.next_visit.Location = New System.Drawing.Point(8, 287)
        Me.next_visit.Name = "next_visit"
        Me.next_visit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.next_visit.Properties.Appearance.Options.UseFont = True
        Me.next_visit.Size = New System.Drawing.Size(635, 20)
        Me.next_visit.TabIndex = 57
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(8, 257)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(823, 23)
        Me.LabelControl2.TabIndex = 56
        Me.LabelControl2.Text = "The following potential causes of false alarms should be considered at the time o" & _
            "f the next service visit:"
        '
        'work_completed
        '
        Me.work_completed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.work_completed.Location = New System.Drawing.Point(8, 222)
        Me.work_completed.Name = "work_completed"
        Me.work_completed.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.work_completed.Properties.Appearance.Options.UseFont = True
        Me.work_completed.Size = New System.Drawing.Size(635, 20)
        Me.work_completed.TabIndex = 55
        '
        'Specs_by
        '
        Me.Specs_by.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Specs_by.Location = New System.Drawing.Point(342, 108)
        Me.Specs_by.Name = "Specs_by"
        Me.Specs_by.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Specs_by.Properties.Appearance.Options.UseFont = True
        Me.Specs_by.Size = New System.Drawing.Size(301, 20)
        Me.Specs_by.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(8, 106)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(327, 23)
        Me.LabelControl1.TabIndex = 54
        Me.LabelControl1.Text = "The system performs as required by the specification prepared by:"
        '
        'CheckEdit5
        '
        Me.CheckEdit5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit5.Location = New System.Drawing.Point(8, 163)
        Me.CheckEdit5.Name = "CheckEdit5"
        Me.CheckEdit5.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit5.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CheckEdit5.Properties.Caption = "The documentation described in Clause 40 of BS 5839-1:2017 has been provided to " & _
            "the user"
        Me.CheckEdit5.Size = New System.Drawing.Size(840, 19)
        Me.CheckEdit5.TabIndex = 45
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(8, 192)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(823, 23)
        Me.LabelControl6.TabIndex = 44
        Me.LabelControl6.Text = "The following work should be completed before/after (delete as applicable) the sy" & _
            "stem becomes operational:"
        '
        'CheckEdit4
        '
        Me.CheckEdit4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit4.Location = New System.Drawing.Point(8, 137)
        Me.CheckEdit4.Name = "CheckEdit4"
        Me.CheckEdit4.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit4.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CheckEdit4.Properties.Caption = "Taking into account the guidance contained in Section 3 of BS 5839-1:2017, I/we " & _
            "have not identified any obvious potential for an unacceptable rate of false alarm" & _
            "s"
        Me.CheckEdit4.Size = New System.Drawing.Size(840, 19)
        Me.CheckEdit4.TabIndex = 5
        '
        'CheckEdit3
        '
        Me.CheckEdit3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit3.Location = New System.Drawing.Point(8, 80)
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit3.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CheckEdit3.Properties.Caption = "The entire system has been inspected and tested in accordance with the recommenda" & _
            "tions of 39.2c) of BS 5839-1:2017"
        Me.CheckEdit3.Size = New System.Drawing.Size(840, 19)
        Me.CheckEdit3.TabIndex = 4
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit2.Location = New System.Drawing.Point(8, 56)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit2.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CheckEdit2.Properties.Caption = "Installation work is, as far as can reasonably be ascertained, of an acceptable s" & _
            "tandard"
        Me.CheckEdit2.Size = New System.Drawing.Size(840, 19)
        Me.CheckEdit2.TabIndex = 3
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit1.Location = New System.Drawing.Point(8, 31)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit1.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CheckEdit1.Properties.Caption = "All equipment operates correctly"
        Me.CheckEdit1.Size = New System.Drawing.Size(840, 19)
        Me.CheckEdit1.TabIndex = 2
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.Location = New System.Drawing.Point(8, 314)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(723, 13)
        Me.LabelControl3.TabIndex = 59
        Me.LabelControl3.Text = "Before the system becomes operational,it should be soak tested in accordance with" & _
            " the recommendations of 35.2.6 of BS 5839-1:2017 for a period of:"
        '
        'ElectricalContractorDetailsGeneral1
        '
        Me.ElectricalContractorDetailsGeneral1.Location = New System.Drawing.Point(3, 1064)
        Me.ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        Me.ElectricalContractorDetailsGeneral1.Size = New System.Drawing.Size(856, 142)
        Me.ElectricalContractorDetailsGeneral1.TabIndex = 11
        Me.ElectricalContractorDetailsGeneral1.Title = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'CerficateAcceptanceGeneral1
        '
        Me.CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        Me.CerficateAcceptanceGeneral1.AcceptanceNote = "For the COMMISSIONING of the system:"
        Me.CerficateAcceptanceGeneral1.Location = New System.Drawing.Point(4, 834)
        Me.CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        Me.CerficateAcceptanceGeneral1.Size = New System.Drawing.Size(855, 222)
        Me.CerficateAcceptanceGeneral1.TabIndex = 10
        Me.CerficateAcceptanceGeneral1.Title = "CERTIFICATE OF COMMISSIONING"
        '
        'RelatedReferenceDocumentsGeneral1
        '
        Me.RelatedReferenceDocumentsGeneral1.Location = New System.Drawing.Point(4, 727)
        Me.RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        Me.RelatedReferenceDocumentsGeneral1.Size = New System.Drawing.Size(855, 101)
        Me.RelatedReferenceDocumentsGeneral1.TabIndex = 9
        Me.RelatedReferenceDocumentsGeneral1.Title = "RELATED REFERENCE DOCUMENTS"
        '
        'InstallationInfoGeneral1
        '
        Me.InstallationInfoGeneral1.Location = New System.Drawing.Point(4, 147)
        Me.InstallationInfoGeneral1.Name = "InstallationInfoGeneral1"
        Me.InstallationInfoGeneral1.Size = New System.Drawing.Size(856, 166)
        Me.InstallationInfoGeneral1.TabIndex = 8
        Me.InstallationInfoGeneral1.Title = "DETAILS OF THE INSTALLATION"
        '
        'ClientInfoGeneral1
        '
        Me.ClientInfoGeneral1.Location = New System.Drawing.Point(4, 5)
        Me.ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        Me.ClientInfoGeneral1.Size = New System.Drawing.Size(856, 136)
        Me.ClientInfoGeneral1.TabIndex = 7
        Me.ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        '
        'FireAlarmControl_2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ElectricalContractorDetailsGeneral1)
        Me.Controls.Add(Me.CerficateAcceptanceGeneral1)
        Me.Controls.Add(Me.RelatedReferenceDocumentsGeneral1)
        Me.Controls.Add(Me.InstallationInfoGeneral1)
        Me.Controls.Add(Me.ClientInfoGeneral1)
        Me.Controls.Add(Me.GroupControl2)
        Me.Name = "FireAlarmControl_2"
        Me.Size = New System.Drawing.Size(863, 1212)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.weeks.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.next_visit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.work_completed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Specs_by.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CheckEdit5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ClientInfoGeneral1 As WelneZo.ClientInfoGeneral
    Friend WithEvents InstallationInfoGeneral1 As WelneZo.InstallationInfoGeneral
    Friend WithEvents RelatedReferenceDocumentsGeneral1 As WelneZo.RelatedReferenceDocumentsGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As WelneZo.CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As WelneZo.ElectricalContractorDetailsGeneral
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Specs_by As DevExpress.XtraEditors.TextEdit
    Friend WithEvents work_completed As DevExpress.XtraEditors.TextEdit
    Friend WithEvents next_visit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents weeks As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl

End Class
