<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarmControl_7_Modification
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_7_Modification))
        Me.ElectricalContractorDetailsGeneral1 = New WelneZo.ElectricalContractorDetailsGeneral()
        Me.CerficateAcceptanceGeneral1 = New WelneZo.CerficateAcceptanceGeneral()
        Me.RelatedReferenceDocumentsGeneral1 = New WelneZo.RelatedReferenceDocumentsGeneral()
        Me.ClientInfoGeneral1 = New WelneZo.ClientInfoGeneral()
        Me.InstallationInfoWithExtent1 = New WelneZo.InstallationInfoWithExtent()
        Me.GroupControl_Details = New DevExpress.XtraEditors.GroupControl()
        Me.MemoEdit_Details = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl_Testing = New DevExpress.XtraEditors.GroupControl()
        Me.CheckEdit_Updated = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit_Tested = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.GroupControl_Details, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl_Details.SuspendLayout()
        CType(Me.MemoEdit_Details.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl_Testing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl_Testing.SuspendLayout()
        CType(Me.CheckEdit_Updated.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit_Tested.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ElectricalContractorDetailsGeneral1
        '
        Me.ElectricalContractorDetailsGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElectricalContractorDetailsGeneral1.Location = New System.Drawing.Point(4, 925)
        Me.ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        Me.ElectricalContractorDetailsGeneral1.Size = New System.Drawing.Size(856, 142)
        Me.ElectricalContractorDetailsGeneral1.TabIndex = 11
        Me.ElectricalContractorDetailsGeneral1.Title = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'CerficateAcceptanceGeneral1
        '
        Me.CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        Me.CerficateAcceptanceGeneral1.AcceptanceNote = "For the Modification of the system:"
        Me.CerficateAcceptanceGeneral1.AccessibleDescription = ""
        Me.CerficateAcceptanceGeneral1.AccessibleName = ""
        Me.CerficateAcceptanceGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CerficateAcceptanceGeneral1.Location = New System.Drawing.Point(5, 684)
        Me.CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        Me.CerficateAcceptanceGeneral1.Size = New System.Drawing.Size(855, 234)
        Me.CerficateAcceptanceGeneral1.TabIndex = 10
        Me.CerficateAcceptanceGeneral1.Title = "CERTIFICATE OF MODIFICATION"
        '
        'RelatedReferenceDocumentsGeneral1
        '
        Me.RelatedReferenceDocumentsGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RelatedReferenceDocumentsGeneral1.Location = New System.Drawing.Point(5, 577)
        Me.RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        Me.RelatedReferenceDocumentsGeneral1.Size = New System.Drawing.Size(855, 101)
        Me.RelatedReferenceDocumentsGeneral1.TabIndex = 9
        Me.RelatedReferenceDocumentsGeneral1.Title = "RELATED REFERENCE DOCUMENTS"
        '
        'ClientInfoGeneral1
        '
        Me.ClientInfoGeneral1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClientInfoGeneral1.Location = New System.Drawing.Point(4, 5)
        Me.ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        Me.ClientInfoGeneral1.Size = New System.Drawing.Size(856, 136)
        Me.ClientInfoGeneral1.TabIndex = 7
        Me.ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        '
        'InstallationInfoWithExtent1
        '
        Me.InstallationInfoWithExtent1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallationInfoWithExtent1.Location = New System.Drawing.Point(4, 148)
        Me.InstallationInfoWithExtent1.Name = "InstallationInfoWithExtent1"
        Me.InstallationInfoWithExtent1.Size = New System.Drawing.Size(856, 181)
        Me.InstallationInfoWithExtent1.TabIndex = 12
        Me.InstallationInfoWithExtent1.Title = "INSTALLATION DETAILS"
        '
        'GroupControl_Details
        '
        Me.GroupControl_Details.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl_Details.Controls.Add(Me.MemoEdit_Details)
        Me.GroupControl_Details.Controls.Add(Me.LabelControl14)
        Me.GroupControl_Details.Location = New System.Drawing.Point(4, 335)
        Me.GroupControl_Details.Name = "GroupControl_Details"
        Me.GroupControl_Details.Size = New System.Drawing.Size(855, 155)
        Me.GroupControl_Details.TabIndex = 13
        Me.GroupControl_Details.Text = "DETAILS OF THE MODIFICATION"
        '
        'MemoEdit_Details
        '
        Me.MemoEdit_Details.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEdit_Details.Location = New System.Drawing.Point(5, 43)
        Me.MemoEdit_Details.Margin = New System.Windows.Forms.Padding(4)
        Me.MemoEdit_Details.Name = "MemoEdit_Details"
        Me.MemoEdit_Details.Size = New System.Drawing.Size(844, 106)
        Me.MemoEdit_Details.TabIndex = 96
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(5, 23)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(128, 13)
        Me.LabelControl14.TabIndex = 95
        Me.LabelControl14.Text = "Details of the modification:"
        '
        'GroupControl_Testing
        '
        Me.GroupControl_Testing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl_Testing.Controls.Add(Me.CheckEdit_Updated)
        Me.GroupControl_Testing.Controls.Add(Me.CheckEdit_Tested)
        Me.GroupControl_Testing.Location = New System.Drawing.Point(4, 496)
        Me.GroupControl_Testing.Name = "GroupControl_Testing"
        Me.GroupControl_Testing.Size = New System.Drawing.Size(855, 75)
        Me.GroupControl_Testing.TabIndex = 15
        Me.GroupControl_Testing.Text = "TESTING AND DRAWINS"
        '
        'CheckEdit_Updated
        '
        Me.CheckEdit_Updated.Location = New System.Drawing.Point(5, 49)
        Me.CheckEdit_Updated.Name = "CheckEdit_Updated"
        Me.CheckEdit_Updated.Properties.Caption = "Following the modifications, as-fitted drawings and other system records have bee" &
    "n updated as appropriate"
        Me.CheckEdit_Updated.Size = New System.Drawing.Size(844, 19)
        Me.CheckEdit_Updated.TabIndex = 130
        '
        'CheckEdit_Tested
        '
        Me.CheckEdit_Tested.Location = New System.Drawing.Point(5, 23)
        Me.CheckEdit_Tested.Name = "CheckEdit_Tested"
        Me.CheckEdit_Tested.Properties.Caption = "Following the modifications, the system has been tested in accordance with the re" &
    "commendations of 46.4.2 of BS 5839-1:2017"
        Me.CheckEdit_Tested.Size = New System.Drawing.Size(844, 19)
        Me.CheckEdit_Tested.TabIndex = 129
        '
        'FireAlarmControl_7_Modification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControl_Testing)
        Me.Controls.Add(Me.GroupControl_Details)
        Me.Controls.Add(Me.InstallationInfoWithExtent1)
        Me.Controls.Add(Me.ElectricalContractorDetailsGeneral1)
        Me.Controls.Add(Me.CerficateAcceptanceGeneral1)
        Me.Controls.Add(Me.RelatedReferenceDocumentsGeneral1)
        Me.Controls.Add(Me.ClientInfoGeneral1)
        Me.Name = "FireAlarmControl_7_Modification"
        Me.Size = New System.Drawing.Size(863, 1073)
        CType(Me.GroupControl_Details, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl_Details.ResumeLayout(False)
        Me.GroupControl_Details.PerformLayout()
        CType(Me.MemoEdit_Details.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl_Testing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl_Testing.ResumeLayout(False)
        CType(Me.CheckEdit_Updated.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit_Tested.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClientInfoGeneral1 As WelneZo.ClientInfoGeneral
    Friend WithEvents RelatedReferenceDocumentsGeneral1 As WelneZo.RelatedReferenceDocumentsGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As WelneZo.CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As WelneZo.ElectricalContractorDetailsGeneral
    Friend WithEvents InstallationInfoWithExtent1 As InstallationInfoWithExtent
    Friend WithEvents GroupControl_Details As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit_Details As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupControl_Testing As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CheckEdit_Updated As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit_Tested As DevExpress.XtraEditors.CheckEdit
End Class
