<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarmControl_3_Design_Page1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_3_Design_Page1))
        GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        TextEdit_CombinedSystems = New DevExpress.XtraEditors.TextEdit()
        CheckM = New DevExpress.XtraEditors.CheckEdit()
        CheckP2 = New DevExpress.XtraEditors.CheckEdit()
        CheckP1 = New DevExpress.XtraEditors.CheckEdit()
        CheckL5 = New DevExpress.XtraEditors.CheckEdit()
        CheckL4 = New DevExpress.XtraEditors.CheckEdit()
        CheckL3 = New DevExpress.XtraEditors.CheckEdit()
        CheckL2 = New DevExpress.XtraEditors.CheckEdit()
        CheckL1 = New DevExpress.XtraEditors.CheckEdit()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Age = New DevExpress.XtraEditors.TextEdit()
        TypeProperty = New DevExpress.XtraEditors.TextEdit()
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        MemoEdit_Objectives = New DevExpress.XtraEditors.MemoEdit()
        LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        ElectricalContractorDetailsGeneral1 = New ElectricalContractorDetailsGeneral()
        CerficateAcceptanceGeneral1 = New CerficateAcceptanceGeneral()
        InstallationInfoGeneral1 = New InstallationInfoGeneral()
        ClientInfoGeneral1 = New ClientInfoGeneral()
        CType(GroupControl2, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl2.SuspendLayout()
        CType(TextEdit_CombinedSystems.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckM.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckP2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckP1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckL5.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckL4.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckL3.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckL2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckL1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Age.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TypeProperty.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(MemoEdit_Objectives.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl2
        ' 
        GroupControl2.Controls.Add(LabelControl1)
        GroupControl2.Controls.Add(TextEdit_CombinedSystems)
        GroupControl2.Controls.Add(CheckM)
        GroupControl2.Controls.Add(CheckP2)
        GroupControl2.Controls.Add(CheckP1)
        GroupControl2.Controls.Add(CheckL5)
        GroupControl2.Controls.Add(CheckL4)
        GroupControl2.Controls.Add(CheckL3)
        GroupControl2.Controls.Add(CheckL2)
        GroupControl2.Controls.Add(CheckL1)
        GroupControl2.Controls.Add(LabelControl3)
        GroupControl2.Controls.Add(LabelControl4)
        GroupControl2.Controls.Add(LabelControl2)
        GroupControl2.Controls.Add(Age)
        GroupControl2.Controls.Add(TypeProperty)
        GroupControl2.Location = New Point(4, 463)
        GroupControl2.Margin = New Padding(4)
        GroupControl2.Name = "GroupControl2"
        GroupControl2.Size = New Size(855, 141)
        GroupControl2.TabIndex = 3
        GroupControl2.Text = "TYPE OF PREMISES AND SYSTEM CATEGORY"
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl1.Location = New Point(566, 93)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(139, 23)
        LabelControl1.TabIndex = 135
        LabelControl1.Text = "Combined systems"
        ' 
        ' TextEdit_CombinedSystems
        ' 
        TextEdit_CombinedSystems.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEdit_CombinedSystems.Location = New Point(710, 96)
        TextEdit_CombinedSystems.Margin = New Padding(4)
        TextEdit_CombinedSystems.Name = "TextEdit_CombinedSystems"
        TextEdit_CombinedSystems.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEdit_CombinedSystems.Properties.Appearance.Options.UseFont = True
        TextEdit_CombinedSystems.Size = New Size(136, 20)
        TextEdit_CombinedSystems.TabIndex = 136
        ' 
        ' CheckM
        ' 
        CheckM.Location = New Point(470, 97)
        CheckM.Name = "CheckM"
        CheckM.Properties.Caption = "M"
        CheckM.Size = New Size(46, 19)
        CheckM.TabIndex = 134
        ' 
        ' CheckP2
        ' 
        CheckP2.Location = New Point(407, 97)
        CheckP2.Name = "CheckP2"
        CheckP2.Properties.Caption = "P2"
        CheckP2.Size = New Size(46, 19)
        CheckP2.TabIndex = 133
        ' 
        ' CheckP1
        ' 
        CheckP1.Location = New Point(338, 97)
        CheckP1.Name = "CheckP1"
        CheckP1.Properties.Caption = "P1"
        CheckP1.Size = New Size(46, 19)
        CheckP1.TabIndex = 132
        ' 
        ' CheckL5
        ' 
        CheckL5.Location = New Point(276, 97)
        CheckL5.Name = "CheckL5"
        CheckL5.Properties.Caption = "L5"
        CheckL5.Size = New Size(46, 19)
        CheckL5.TabIndex = 131
        ' 
        ' CheckL4
        ' 
        CheckL4.Location = New Point(213, 97)
        CheckL4.Name = "CheckL4"
        CheckL4.Properties.Caption = "L4"
        CheckL4.Size = New Size(46, 19)
        CheckL4.TabIndex = 130
        ' 
        ' CheckL3
        ' 
        CheckL3.Location = New Point(144, 97)
        CheckL3.Name = "CheckL3"
        CheckL3.Properties.Caption = "L3"
        CheckL3.Size = New Size(46, 19)
        CheckL3.TabIndex = 129
        ' 
        ' CheckL2
        ' 
        CheckL2.Location = New Point(80, 97)
        CheckL2.Name = "CheckL2"
        CheckL2.Properties.Caption = "L2"
        CheckL2.Size = New Size(46, 19)
        CheckL2.TabIndex = 128
        ' 
        ' CheckL1
        ' 
        CheckL1.Location = New Point(11, 97)
        CheckL1.Name = "CheckL1"
        CheckL1.Properties.Caption = "L1"
        CheckL1.Size = New Size(46, 19)
        CheckL1.TabIndex = 127
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl3.Location = New Point(566, 24)
        LabelControl3.Margin = New Padding(4)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(139, 23)
        LabelControl3.TabIndex = 77
        LabelControl3.Text = "Estimated age of property:"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl4.Location = New Point(7, 66)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(152, 23)
        LabelControl4.TabIndex = 63
        LabelControl4.Text = "System category:"
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl2.Location = New Point(11, 24)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(115, 23)
        LabelControl2.TabIndex = 59
        LabelControl2.Text = "Type of premises:"
        ' 
        ' Age
        ' 
        Age.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Age.Location = New Point(710, 26)
        Age.Margin = New Padding(4)
        Age.Name = "Age"
        Age.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Age.Properties.Appearance.Options.UseFont = True
        Age.Size = New Size(136, 20)
        Age.TabIndex = 126
        ' 
        ' TypeProperty
        ' 
        TypeProperty.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TypeProperty.Location = New Point(155, 27)
        TypeProperty.Margin = New Padding(4)
        TypeProperty.Name = "TypeProperty"
        TypeProperty.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TypeProperty.Properties.Appearance.Options.UseFont = True
        TypeProperty.Size = New Size(353, 20)
        TypeProperty.TabIndex = 125
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Controls.Add(MemoEdit_Objectives)
        GroupControl1.Controls.Add(LabelControl22)
        GroupControl1.Location = New Point(5, 312)
        GroupControl1.Margin = New Padding(4)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(855, 145)
        GroupControl1.TabIndex = 12
        GroupControl1.Text = "OBJECTIVES OF PROTECTION PROPOSED"
        ' 
        ' MemoEdit_Objectives
        ' 
        MemoEdit_Objectives.Location = New Point(6, 50)
        MemoEdit_Objectives.Name = "MemoEdit_Objectives"
        MemoEdit_Objectives.Size = New Size(844, 90)
        MemoEdit_Objectives.TabIndex = 55
        ' 
        ' LabelControl22
        ' 
        LabelControl22.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl22.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl22.Location = New Point(6, 22)
        LabelControl22.Margin = New Padding(4)
        LabelControl22.Name = "LabelControl22"
        LabelControl22.Size = New Size(832, 24)
        LabelControl22.TabIndex = 4
        LabelControl22.Text = "Objectives of protection proposed for the design of the system:"
        ' 
        ' ElectricalContractorDetailsGeneral1
        ' 
        ElectricalContractorDetailsGeneral1.Location = New Point(3, 841)
        ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        ElectricalContractorDetailsGeneral1.Size = New Size(856, 142)
        ElectricalContractorDetailsGeneral1.TabIndex = 11
        ElectricalContractorDetailsGeneral1.Title = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        ' 
        ' CerficateAcceptanceGeneral1
        ' 
        CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        CerficateAcceptanceGeneral1.AcceptanceNote = "For the DESIGN of the system:"
        CerficateAcceptanceGeneral1.Location = New Point(3, 611)
        CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        CerficateAcceptanceGeneral1.Size = New Size(855, 224)
        CerficateAcceptanceGeneral1.TabIndex = 10
        CerficateAcceptanceGeneral1.Title = "CERTIFICATION OF DESIGN"
        ' 
        ' InstallationInfoGeneral1
        ' 
        InstallationInfoGeneral1.Location = New Point(4, 140)
        InstallationInfoGeneral1.Name = "InstallationInfoGeneral1"
        InstallationInfoGeneral1.Size = New Size(856, 166)
        InstallationInfoGeneral1.TabIndex = 8
        InstallationInfoGeneral1.Title = "DETAILS OF THE INSTALLATION"
        ' 
        ' ClientInfoGeneral1
        ' 
        ClientInfoGeneral1.Location = New Point(4, 5)
        ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        ClientInfoGeneral1.Size = New Size(856, 130)
        ClientInfoGeneral1.TabIndex = 7
        ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        ' 
        ' FireAlarmControl_3_Design_Page1
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControl1)
        Controls.Add(ElectricalContractorDetailsGeneral1)
        Controls.Add(CerficateAcceptanceGeneral1)
        Controls.Add(InstallationInfoGeneral1)
        Controls.Add(ClientInfoGeneral1)
        Controls.Add(GroupControl2)
        Name = "FireAlarmControl_3_Design_Page1"
        Size = New Size(863, 988)
        CType(GroupControl2, ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        CType(TextEdit_CombinedSystems.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckM.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckP2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckP1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckL5.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckL4.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckL3.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckL2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckL1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Age.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TypeProperty.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        CType(MemoEdit_Objectives.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents InstallationInfoGeneral1 As InstallationInfoGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As ElectricalContractorDetailsGeneral
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MemoEdit_Objectives As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckL5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckL4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckL3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckL2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckL1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Age As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TypeProperty As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckM As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckP2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckP1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit_CombinedSystems As DevExpress.XtraEditors.TextEdit

End Class
