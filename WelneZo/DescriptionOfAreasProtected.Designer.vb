<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DescriptionOfAreasProtected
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
        GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        TextEditDescription = New DevExpress.XtraEditors.MemoEdit()
        CType(GroupControlClient, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlClient.SuspendLayout()
        CType(TextEditDescription.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControlClient
        ' 
        GroupControlClient.Controls.Add(LabelControl4)
        GroupControlClient.Controls.Add(TextEditDescription)
        GroupControlClient.Dock = DockStyle.Fill
        GroupControlClient.Location = New Point(0, 0)
        GroupControlClient.Margin = New Padding(5)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Size(811, 101)
        GroupControlClient.TabIndex = 2
        GroupControlClient.Text = "DESCRIPTION OF AREAS PROTECTED"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Location = New Point(6, 24)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(410, 13)
        LabelControl4.TabIndex = 45
        LabelControl4.Text = "Brief description of areas protected (not applicable for Category M, L1 or P1 system):"
        ' 
        ' TextEditDescription
        ' 
        TextEditDescription.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditDescription.Location = New Point(6, 41)
        TextEditDescription.Margin = New Padding(4)
        TextEditDescription.Name = "TextEditDescription"
        TextEditDescription.Size = New Size(801, 55)
        TextEditDescription.TabIndex = 44
        ' 
        ' DescriptionOfAreasProtected
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControlClient)
        Name = "DescriptionOfAreasProtected"
        Size = New Size(811, 101)
        CType(GroupControlClient, ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        CType(TextEditDescription.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditDescription As DevExpress.XtraEditors.MemoEdit

End Class
