<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarmControl_3_Design_Page2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_3_Design_Page2))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.Verification1 = New WelneZo.Verification()
        Me.SoakTest1 = New WelneZo.SoakTest()
        Me.LimitationsOfFalseAlarms1 = New WelneZo.LimitationsOfFalseAlarms()
        Me.DescriptionOfAreasProtected1 = New WelneZo.DescriptionOfAreasProtected()
        Me.RelatedReferenceDocumentsGeneral1 = New WelneZo.RelatedReferenceDocumentsGeneral()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Location = New System.Drawing.Point(4, 552)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(856, 62)
        Me.GroupControl1.TabIndex = 8
        Me.GroupControl1.Text = "INSTALLATION AND COMMISSIONING"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(6, 23)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(683, 26)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "It is strongly recommended that installation and commissioning be undertaken in ac" &
    "cordance with the recommendations " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of Section 4 and Section 5 of BS 5839-1:2017 " &
    "respectively."
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.LabelControl2)
        Me.GroupControl2.Location = New System.Drawing.Point(4, 879)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(856, 62)
        Me.GroupControl2.TabIndex = 9
        Me.GroupControl2.Text = "USER RESPONSIBILITIES"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(5, 25)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(675, 26)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = resources.GetString("LabelControl2.Text")
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.Controls.Add(Me.LabelControl3)
        Me.GroupControl3.Location = New System.Drawing.Point(5, 813)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(856, 60)
        Me.GroupControl3.TabIndex = 10
        Me.GroupControl3.Text = "MAINTENANCE"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(5, 25)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(701, 13)
        Me.LabelControl3.TabIndex = 0
        Me.LabelControl3.Text = "It is strongly recommended that, after completion, the system is maintained in acc" &
    "ordance with Section 6 of BS 5839-1:2017"
        '
        'Verification1
        '
        Me.Verification1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Verification1.Location = New System.Drawing.Point(3, 731)
        Me.Verification1.Name = "Verification1"
        Me.Verification1.Size = New System.Drawing.Size(856, 76)
        Me.Verification1.TabIndex = 12
        Me.Verification1.Title = "VERIFICATION"
        '
        'SoakTest1
        '
        Me.SoakTest1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SoakTest1.Location = New System.Drawing.Point(3, 620)
        Me.SoakTest1.Name = "SoakTest1"
        Me.SoakTest1.Size = New System.Drawing.Size(856, 105)
        Me.SoakTest1.TabIndex = 11
        Me.SoakTest1.Title = "SOAK TEST"
        '
        'LimitationsOfFalseAlarms1
        '
        Me.LimitationsOfFalseAlarms1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LimitationsOfFalseAlarms1.Location = New System.Drawing.Point(4, 112)
        Me.LimitationsOfFalseAlarms1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LimitationsOfFalseAlarms1.Name = "LimitationsOfFalseAlarms1"
        Me.LimitationsOfFalseAlarms1.Size = New System.Drawing.Size(856, 433)
        Me.LimitationsOfFalseAlarms1.TabIndex = 7
        Me.LimitationsOfFalseAlarms1.Title = "LIMITATIONS OF FALSE ALARMS"
        '
        'DescriptionOfAreasProtected1
        '
        Me.DescriptionOfAreasProtected1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionOfAreasProtected1.Location = New System.Drawing.Point(4, 4)
        Me.DescriptionOfAreasProtected1.Name = "DescriptionOfAreasProtected1"
        Me.DescriptionOfAreasProtected1.Size = New System.Drawing.Size(856, 101)
        Me.DescriptionOfAreasProtected1.TabIndex = 6
        Me.DescriptionOfAreasProtected1.Title = "DESCRIPTION OF AREAS PROTECTED"
        '
        'RelatedReferenceDocumentsGeneral1
        '
        Me.RelatedReferenceDocumentsGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RelatedReferenceDocumentsGeneral1.Location = New System.Drawing.Point(3, 947)
        Me.RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        Me.RelatedReferenceDocumentsGeneral1.Size = New System.Drawing.Size(856, 101)
        Me.RelatedReferenceDocumentsGeneral1.TabIndex = 5
        Me.RelatedReferenceDocumentsGeneral1.Title = "RELATED REFERENCE DOCUMENTS"
        '
        'FireAlarmControl_3_Design_Page2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Verification1)
        Me.Controls.Add(Me.SoakTest1)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.LimitationsOfFalseAlarms1)
        Me.Controls.Add(Me.DescriptionOfAreasProtected1)
        Me.Controls.Add(Me.RelatedReferenceDocumentsGeneral1)
        Me.Name = "FireAlarmControl_3_Design_Page2"
        Me.Size = New System.Drawing.Size(863, 1055)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RelatedReferenceDocumentsGeneral1 As RelatedReferenceDocumentsGeneral
    Friend WithEvents DescriptionOfAreasProtected1 As DescriptionOfAreasProtected
    Friend WithEvents LimitationsOfFalseAlarms1 As LimitationsOfFalseAlarms
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SoakTest1 As SoakTest
    Friend WithEvents Verification1 As Verification
End Class
