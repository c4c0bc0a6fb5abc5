<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLightingControl_1_Small_Page2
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
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        EmergencyLightingCompliance1 = New EmergencyLightingControl_1_Compliance()
        GroupControl_AdditionalComments = New DevExpress.XtraEditors.GroupControl()
        MemoEdit_ActionRecommended = New DevExpress.XtraEditors.MemoEdit()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(GroupControl_AdditionalComments, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl_AdditionalComments.SuspendLayout()
        CType(MemoEdit_ActionRecommended.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl1.Controls.Add(EmergencyLightingCompliance1)
        GroupControl1.Location = New Point(5, 5)
        GroupControl1.Margin = New Padding(4, 3, 4, 3)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(1096, 824)
        GroupControl1.TabIndex = 0
        GroupControl1.Text = "8. EMERGENCY LIGHTING COMPLIANCE CHECKLIST"
        ' 
        ' EmergencyLightingCompliance1
        ' 
        EmergencyLightingCompliance1.Dock = DockStyle.Fill
        EmergencyLightingCompliance1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        EmergencyLightingCompliance1.Location = New Point(2, 23)
        EmergencyLightingCompliance1.Margin = New Padding(4)
        EmergencyLightingCompliance1.Name = "EmergencyLightingCompliance1"
        EmergencyLightingCompliance1.Size = New Size(1092, 799)
        EmergencyLightingCompliance1.TabIndex = 0
        ' 
        ' GroupControl_AdditionalComments
        ' 
        GroupControl_AdditionalComments.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl_AdditionalComments.Controls.Add(MemoEdit_ActionRecommended)
        GroupControl_AdditionalComments.Location = New Point(7, 837)
        GroupControl_AdditionalComments.Margin = New Padding(5)
        GroupControl_AdditionalComments.Name = "GroupControl_AdditionalComments"
        GroupControl_AdditionalComments.Size = New Size(1096, 143)
        GroupControl_AdditionalComments.TabIndex = 92
        GroupControl_AdditionalComments.Text = "9. ACTION RECOMMENDED OR DEVIATION TO BE REPORTED"
        ' 
        ' MemoEdit_ActionRecommended
        ' 
        MemoEdit_ActionRecommended.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEdit_ActionRecommended.Location = New Point(7, 27)
        MemoEdit_ActionRecommended.Margin = New Padding(4, 3, 4, 3)
        MemoEdit_ActionRecommended.Name = "MemoEdit_ActionRecommended"
        MemoEdit_ActionRecommended.Size = New Size(1080, 110)
        MemoEdit_ActionRecommended.TabIndex = 55
        ' 
        ' EmergencyLightingControl_1_Small_Page2
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControl_AdditionalComments)
        Controls.Add(GroupControl1)
        Margin = New Padding(4, 3, 4, 3)
        Name = "EmergencyLightingControl_1_Small_Page2"
        Size = New Size(1108, 985)
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        CType(GroupControl_AdditionalComments, ComponentModel.ISupportInitialize).EndInit()
        GroupControl_AdditionalComments.ResumeLayout(False)
        CType(MemoEdit_ActionRecommended.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl_AdditionalComments As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MemoEdit_ActionRecommended As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents EmergencyLightingCompliance1 As EmergencyLightingControl_1_Compliance

End Class
