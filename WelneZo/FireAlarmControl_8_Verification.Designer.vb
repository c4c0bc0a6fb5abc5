Imports UKFormsShares

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarmControl_8_Verification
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_8_Verification))
        GroupControl_ScopeAndExtent = New DevExpress.XtraEditors.GroupControl()
        MemoEdit_NonCompliances = New DevExpress.XtraEditors.MemoEdit()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        CheckEdit_Ascertained = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit_Acceptable = New DevExpress.XtraEditors.CheckEdit()
        MemoEdit_ScopeAndExtent = New DevExpress.XtraEditors.MemoEdit()
        LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        InstallationInfoGeneral1 = New InstallationInfoGeneral()
        ElectricalContractorDetailsGeneral1 = New ElectricalContractorDetailsGeneral()
        CerficateAcceptanceGeneral1 = New CerficateAcceptanceGeneral()
        RelatedReferenceDocumentsGeneral1 = New RelatedReferenceDocumentsGeneral()
        ClientInfoGeneral1 = New ClientInfoGeneral()
        CType(GroupControl_ScopeAndExtent, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl_ScopeAndExtent.SuspendLayout()
        CType(MemoEdit_NonCompliances.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit_Ascertained.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit_Acceptable.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MemoEdit_ScopeAndExtent.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl_ScopeAndExtent
        ' 
        GroupControl_ScopeAndExtent.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        GroupControl_ScopeAndExtent.Appearance.Font = New Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GroupControl_ScopeAndExtent.Appearance.Options.UseFont = True
        GroupControl_ScopeAndExtent.Controls.Add(MemoEdit_NonCompliances)
        GroupControl_ScopeAndExtent.Controls.Add(LabelControl8)
        GroupControl_ScopeAndExtent.Controls.Add(CheckEdit_Ascertained)
        GroupControl_ScopeAndExtent.Controls.Add(CheckEdit_Acceptable)
        GroupControl_ScopeAndExtent.Controls.Add(MemoEdit_ScopeAndExtent)
        GroupControl_ScopeAndExtent.Controls.Add(LabelControl14)
        GroupControl_ScopeAndExtent.Location = New Point(5, 368)
        GroupControl_ScopeAndExtent.Margin = New Padding(4, 3, 4, 3)
        GroupControl_ScopeAndExtent.Name = "GroupControl_ScopeAndExtent"
        GroupControl_ScopeAndExtent.Size = New Size(997, 329)
        GroupControl_ScopeAndExtent.TabIndex = 13
        GroupControl_ScopeAndExtent.Text = "SCOPE AND EXTENT OF VERIFICATION WORK"
        ' 
        ' MemoEdit_NonCompliances
        ' 
        MemoEdit_NonCompliances.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        MemoEdit_NonCompliances.Location = New Point(6, 243)
        MemoEdit_NonCompliances.Margin = New Padding(5, 5, 5, 5)
        MemoEdit_NonCompliances.Name = "MemoEdit_NonCompliances"
        MemoEdit_NonCompliances.Size = New Size(985, 78)
        MemoEdit_NonCompliances.TabIndex = 136
        ' 
        ' LabelControl8
        ' 
        LabelControl8.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        LabelControl8.Appearance.Options.UseTextOptions = True
        LabelControl8.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        LabelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        LabelControl8.Location = New Point(7, 203)
        LabelControl8.Margin = New Padding(5, 5, 5, 5)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Size(983, 39)
        LabelControl8.TabIndex = 135
        LabelControl8.Text = "The following non-compliances with the recommendations of BS 5839-1:2017, have been identified (other than those recorded a" &
    "s variations in the certificates of design, installation or commissioning):"
        ' 
        ' CheckEdit_Ascertained
        ' 
        CheckEdit_Ascertained.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        CheckEdit_Ascertained.Location = New Point(6, 130)
        CheckEdit_Ascertained.Margin = New Padding(4, 3, 4, 3)
        CheckEdit_Ascertained.Name = "CheckEdit_Ascertained"
        CheckEdit_Ascertained.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit_Ascertained.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit_Ascertained.Properties.Caption = resources.GetString("CheckEdit_Ascertained.Properties.Caption")
        CheckEdit_Ascertained.Size = New Size(986, 30)
        CheckEdit_Ascertained.TabIndex = 133
        ' 
        ' CheckEdit_Acceptable
        ' 
        CheckEdit_Acceptable.Location = New Point(6, 172)
        CheckEdit_Acceptable.Margin = New Padding(4, 3, 4, 3)
        CheckEdit_Acceptable.Name = "CheckEdit_Acceptable"
        CheckEdit_Acceptable.Properties.Caption = "In my/our opinion, there is no obvious potential for an unacceptable rate of false " &
    "alarms"
        CheckEdit_Acceptable.Size = New Size(985, 20)
        CheckEdit_Acceptable.TabIndex = 132
        ' 
        ' MemoEdit_ScopeAndExtent
        ' 
        MemoEdit_ScopeAndExtent.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        MemoEdit_ScopeAndExtent.Location = New Point(6, 50)
        MemoEdit_ScopeAndExtent.Margin = New Padding(5, 5, 5, 5)
        MemoEdit_ScopeAndExtent.Name = "MemoEdit_ScopeAndExtent"
        MemoEdit_ScopeAndExtent.Size = New Size(985, 76)
        MemoEdit_ScopeAndExtent.TabIndex = 96
        ' 
        ' LabelControl14
        ' 
        LabelControl14.Location = New Point(6, 27)
        LabelControl14.Margin = New Padding(4, 3, 4, 3)
        LabelControl14.Name = "LabelControl14"
        LabelControl14.Size = New Size(184, 13)
        LabelControl14.TabIndex = 95
        LabelControl14.Text = "Scope and extent of verification work:"
        ' 
        ' InstallationInfoGeneral1
        ' 
        InstallationInfoGeneral1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        InstallationInfoGeneral1.ExtentText = "Extent of the fire detection and alarm system covered by this certificate:"
        InstallationInfoGeneral1.Location = New Point(4, 170)
        InstallationInfoGeneral1.Margin = New Padding(5, 3, 5, 3)
        InstallationInfoGeneral1.Name = "InstallationInfoGeneral1"
        InstallationInfoGeneral1.Size = New Size(1000, 192)
        InstallationInfoGeneral1.TabIndex = 0
        InstallationInfoGeneral1.Title = "INSTALLATION DETAILS"
        ' 
        ' ElectricalContractorDetailsGeneral1
        ' 
        ElectricalContractorDetailsGeneral1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        ElectricalContractorDetailsGeneral1.Location = New Point(5, 1104)
        ElectricalContractorDetailsGeneral1.Margin = New Padding(5, 3, 5, 3)
        ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        ElectricalContractorDetailsGeneral1.Size = New Size(999, 164)
        ElectricalContractorDetailsGeneral1.TabIndex = 11
        ElectricalContractorDetailsGeneral1.Title = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        ' 
        ' CerficateAcceptanceGeneral1
        ' 
        CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        CerficateAcceptanceGeneral1.AcceptanceNote = "For the VERIFICATION of the system:"
        CerficateAcceptanceGeneral1.AccessibleDescription = ""
        CerficateAcceptanceGeneral1.AccessibleName = ""
        CerficateAcceptanceGeneral1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        CerficateAcceptanceGeneral1.Location = New Point(6, 826)
        CerficateAcceptanceGeneral1.Margin = New Padding(5, 3, 5, 3)
        CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        CerficateAcceptanceGeneral1.Size = New Size(997, 270)
        CerficateAcceptanceGeneral1.TabIndex = 10
        CerficateAcceptanceGeneral1.Title = "CERTIFICATE OF VERIFICATION"
        ' 
        ' RelatedReferenceDocumentsGeneral1
        ' 
        RelatedReferenceDocumentsGeneral1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        RelatedReferenceDocumentsGeneral1.Location = New Point(6, 703)
        RelatedReferenceDocumentsGeneral1.Margin = New Padding(5, 3, 5, 3)
        RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        RelatedReferenceDocumentsGeneral1.Size = New Size(997, 117)
        RelatedReferenceDocumentsGeneral1.TabIndex = 9
        RelatedReferenceDocumentsGeneral1.Title = "RELATED REFERENCE DOCUMENTS"
        ' 
        ' ClientInfoGeneral1
        ' 
        ClientInfoGeneral1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        ClientInfoGeneral1.Location = New Point(5, 6)
        ClientInfoGeneral1.Margin = New Padding(5, 3, 5, 3)
        ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        ClientInfoGeneral1.Size = New Size(999, 157)
        ClientInfoGeneral1.TabIndex = 7
        ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        ' 
        ' FireAlarmControl_8_Verification
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(InstallationInfoGeneral1)
        Controls.Add(GroupControl_ScopeAndExtent)
        Controls.Add(ElectricalContractorDetailsGeneral1)
        Controls.Add(CerficateAcceptanceGeneral1)
        Controls.Add(RelatedReferenceDocumentsGeneral1)
        Controls.Add(ClientInfoGeneral1)
        Margin = New Padding(4, 3, 4, 3)
        Name = "FireAlarmControl_8_Verification"
        Size = New Size(1007, 1282)
        CType(GroupControl_ScopeAndExtent, ComponentModel.ISupportInitialize).EndInit()
        GroupControl_ScopeAndExtent.ResumeLayout(False)
        GroupControl_ScopeAndExtent.PerformLayout()
        CType(MemoEdit_NonCompliances.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit_Ascertained.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit_Acceptable.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MemoEdit_ScopeAndExtent.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents RelatedReferenceDocumentsGeneral1 As RelatedReferenceDocumentsGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As ElectricalContractorDetailsGeneral
    Friend WithEvents GroupControl_ScopeAndExtent As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit_ScopeAndExtent As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents CheckEdit_Acceptable As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents InstallationInfoGeneral1 As InstallationInfoGeneral
    Friend WithEvents CheckEdit_Ascertained As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents MemoEdit_NonCompliances As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
End Class
