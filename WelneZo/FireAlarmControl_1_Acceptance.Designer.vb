<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarmControl_1_Acceptance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_1_Acceptance))
        GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        MemoEditWork = New DevExpress.XtraEditors.MemoEdit()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        CheckEdit11 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit10 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit9 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit8 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit7 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit6 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit5 = New DevExpress.XtraEditors.CheckEdit()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        CheckEdit4 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit3 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        ElectricalContractorDetailsGeneral1 = New ElectricalContractorDetailsGeneral()
        InstallationInfoGeneral1 = New InstallationInfoGeneral()
        ClientInfoGeneral1 = New ClientInfoGeneral()
        CerficateAcceptanceGeneral1 = New CerficateAcceptanceGeneral()
        RelatedReferenceDocumentsGeneral1 = New RelatedReferenceDocumentsGeneral()
        CType(GroupControl2, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl2.SuspendLayout()
        CType(MemoEditWork.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit11.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit10.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit9.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit8.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit7.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit6.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit5.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit4.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit3.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' GroupControl2
        GroupControl2.Controls.Add(MemoEditWork)
        GroupControl2.Controls.Add(LabelControl7)
        GroupControl2.Controls.Add(CheckEdit11)
        GroupControl2.Controls.Add(CheckEdit10)
        GroupControl2.Controls.Add(CheckEdit9)
        GroupControl2.Controls.Add(CheckEdit8)
        GroupControl2.Controls.Add(CheckEdit7)
        GroupControl2.Controls.Add(CheckEdit6)
        GroupControl2.Controls.Add(CheckEdit5)
        GroupControl2.Controls.Add(LabelControl6)
        GroupControl2.Controls.Add(CheckEdit4)
        GroupControl2.Controls.Add(CheckEdit3)
        GroupControl2.Controls.Add(CheckEdit2)
        GroupControl2.Controls.Add(CheckEdit1)
        GroupControl2.Location = New Point(4, 320)
        GroupControl2.Margin = New Padding(4)
        GroupControl2.Name = "GroupControl2"
        GroupControl2.Size = New Size(855, 462)
        GroupControl2.TabIndex = 3
        GroupControl2.Text = "ACCEPTANCE PROCEDURES"
        ' MemoEditWork
        MemoEditWork.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEditWork.Location = New Point(8, 386)
        MemoEditWork.Margin = New Padding(4)
        MemoEditWork.Name = "MemoEditWork"
        MemoEditWork.Properties.Appearance.Font = New Font("Tahoma", 10F)
        MemoEditWork.Properties.Appearance.Options.UseFont = True
        MemoEditWork.Size = New Size(840, 63)
        MemoEditWork.TabIndex = 53
        ' LabelControl7
        LabelControl7.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        LabelControl7.Location = New Point(8, 358)
        LabelControl7.Margin = New Padding(4)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Size(823, 25)
        LabelControl7.TabIndex = 52
        LabelControl7.Text = "The following work is required before the system can be accepted:"
        ' CheckEdit11
        CheckEdit11.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit11.Location = New Point(8, 329)
        CheckEdit11.Name = "CheckEdit11"
        CheckEdit11.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit11.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit11.Properties.Caption = "All relevant tests, defined in the purchasing specification, have been witnessed"
        CheckEdit11.Size = New Size(840, 19)
        CheckEdit11.TabIndex = 51
        ' CheckEdit10
        CheckEdit10.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit10.Location = New Point(8, 293)
        CheckEdit10.Name = "CheckEdit10"
        CheckEdit10.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit10.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit10.Properties.Caption = resources.GetString("CheckEdit10.Properties.Caption")
        CheckEdit10.Size = New Size(840, 30)
        CheckEdit10.TabIndex = 50
        ' CheckEdit9
        CheckEdit9.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit9.Location = New Point(8, 270)
        CheckEdit9.Name = "CheckEdit9"
        CheckEdit9.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit9.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit9.Properties.Caption = "Electrical Installation Certificate in accordance with BS 7671 for the supply to all mains related wiring"
        CheckEdit9.Size = New Size(840, 19)
        CheckEdit9.TabIndex = 49
        ' CheckEdit8
        CheckEdit8.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit8.Location = New Point(8, 247)
        CheckEdit8.Name = "CheckEdit8"
        CheckEdit8.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit8.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit8.Properties.Caption = "A log book"
        CheckEdit8.Size = New Size(840, 19)
        CheckEdit8.TabIndex = 48
        ' CheckEdit7
        CheckEdit7.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit7.Location = New Point(8, 224)
        CheckEdit7.Name = "CheckEdit7"
        CheckEdit7.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit7.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit7.Properties.Caption = "Certificates of design, installation and commissioning"
        CheckEdit7.Size = New Size(840, 19)
        CheckEdit7.TabIndex = 47
        ' CheckEdit6
        CheckEdit6.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit6.Location = New Point(8, 200)
        CheckEdit6.Name = "CheckEdit6"
        CheckEdit6.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit6.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit6.Properties.Caption = "Operating and maintenance instructions"
        CheckEdit6.Size = New Size(840, 19)
        CheckEdit6.TabIndex = 46
        ' CheckEdit5
        CheckEdit5.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit5.Location = New Point(8, 176)
        CheckEdit5.Name = "CheckEdit5"
        CheckEdit5.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit5.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit5.Properties.Caption = "As-fitted drawings"
        CheckEdit5.Size = New Size(840, 19)
        CheckEdit5.TabIndex = 45
        ' LabelControl6
        LabelControl6.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        LabelControl6.Location = New Point(8, 146)
        LabelControl6.Margin = New Padding(4)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Size(823, 30)
        LabelControl6.TabIndex = 44
        LabelControl6.Text = "The following documents have been provided to the purchaser or user:"
        ' CheckEdit4
        CheckEdit4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit4.Location = New Point(8, 100)
        CheckEdit4.Name = "CheckEdit4"
        CheckEdit4.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit4.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit4.Properties.Caption = "A suitable zone plan (or other suitable diagrammatic representation) of the premises is provided on or adjacent to all control and indicating equipment"
        CheckEdit4.Size = New Size(840, 19)
        CheckEdit4.TabIndex = 5
        ' CheckEdit3
        CheckEdit3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit3.Location = New Point(8, 77)
        CheckEdit3.Name = "CheckEdit3"
        CheckEdit3.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit3.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit3.Properties.Caption = "The facility for remote transmission of alarms to an alarm receiving centre operates correctly"
        CheckEdit3.Size = New Size(840, 19)
        CheckEdit3.TabIndex = 4
        ' CheckEdit2
        CheckEdit2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit2.Location = New Point(8, 55)
        CheckEdit2.Name = "CheckEdit2"
        CheckEdit2.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit2.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit2.Properties.Caption = "The system is capable of giving a fire alarm signal"
        CheckEdit2.Size = New Size(840, 19)
        CheckEdit2.TabIndex = 3
        ' CheckEdit1
        CheckEdit1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit1.Location = New Point(8, 32)
        CheckEdit1.Name = "CheckEdit1"
        CheckEdit1.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit1.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        CheckEdit1.Properties.Caption = "All installation work appears to be satisfactory"
        CheckEdit1.Size = New Size(840, 19)
        CheckEdit1.TabIndex = 2
        ' ElectricalContractorDetailsGeneral1
        ElectricalContractorDetailsGeneral1.Location = New Point(3, 1137)
        ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        ElectricalContractorDetailsGeneral1.Size = New Size(856, 142)
        ElectricalContractorDetailsGeneral1.TabIndex = 11
        ElectricalContractorDetailsGeneral1.Title = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        ' InstallationInfoGeneral1
        InstallationInfoGeneral1.ExtentText = "Extent of the fire detection and alarm system covered by this certificate:"
        InstallationInfoGeneral1.Location = New Point(4, 147)
        InstallationInfoGeneral1.Name = "InstallationInfoGeneral1"
        InstallationInfoGeneral1.Size = New Size(856, 166)
        InstallationInfoGeneral1.TabIndex = 8
        InstallationInfoGeneral1.Title = "DETAILS OF THE INSTALLATION"
        ' ClientInfoGeneral1
        ClientInfoGeneral1.Location = New Point(4, 5)
        ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        ClientInfoGeneral1.Size = New Size(856, 136)
        ClientInfoGeneral1.TabIndex = 7
        ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        ' CerficateAcceptanceGeneral1
        CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        CerficateAcceptanceGeneral1.AcceptanceNote = "For the ACCEPTANCE of the system:"
        CerficateAcceptanceGeneral1.Location = New Point(4, 896)
        CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        CerficateAcceptanceGeneral1.Size = New Size(855, 234)
        CerficateAcceptanceGeneral1.TabIndex = 10
        CerficateAcceptanceGeneral1.Title = "CERTIFICATE OF ACCEPTANCE"
        ' RelatedReferenceDocumentsGeneral1
        RelatedReferenceDocumentsGeneral1.Location = New Point(4, 789)
        RelatedReferenceDocumentsGeneral1.Name = "RelatedReferenceDocumentsGeneral1"
        RelatedReferenceDocumentsGeneral1.Size = New Size(855, 101)
        RelatedReferenceDocumentsGeneral1.TabIndex = 9
        RelatedReferenceDocumentsGeneral1.Title = "RELATED REFERENCE DOCUMENTS"
        ' FireAlarmControl_1_Acceptance
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(ElectricalContractorDetailsGeneral1)
        Controls.Add(CerficateAcceptanceGeneral1)
        Controls.Add(RelatedReferenceDocumentsGeneral1)
        Controls.Add(InstallationInfoGeneral1)
        Controls.Add(ClientInfoGeneral1)
        Controls.Add(GroupControl2)
        Name = "FireAlarmControl_1_Acceptance"
        Size = New Size(863, 1317)
        CType(GroupControl2, ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        CType(MemoEditWork.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit11.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit10.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit9.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit8.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit7.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit6.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit5.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit4.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit3.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit1.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CheckEdit10 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit9 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit8 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit7 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit6 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents MemoEditWork As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit11 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents InstallationInfoGeneral1 As InstallationInfoGeneral
    Friend WithEvents RelatedReferenceDocumentsGeneral1 As RelatedReferenceDocumentsGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As ElectricalContractorDetailsGeneral

End Class
