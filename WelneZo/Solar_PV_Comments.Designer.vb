<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Solar_PV_Comments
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
        txtArrayComments = New TextBox()
        lblComments = New Label()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Controls.Add(txtArrayComments)
        GroupControl1.Controls.Add(lblComments)
        GroupControl1.Dock = DockStyle.Fill
        GroupControl1.Location = New Point(0, 0)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(861, 168)
        GroupControl1.TabIndex = 0
        GroupControl1.Text = "COMMENTS"
        ' 
        ' txtArrayComments
        ' 
        txtArrayComments.Location = New Point(14, 46)
        txtArrayComments.Multiline = True
        txtArrayComments.Name = "txtArrayComments"
        txtArrayComments.Size = New Size(832, 108)
        txtArrayComments.TabIndex = 1
        ' 
        ' lblComments
        ' 
        lblComments.AutoSize = True
        lblComments.Font = New Font("Tahoma", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblComments.Location = New Point(26, 30)
        lblComments.Name = "lblComments"
        lblComments.Size = New Size(216, 16)
        lblComments.TabIndex = 0
        lblComments.Text = "COMMENTS ON THE ARRAY TESTS"
        ' 
        ' Solar_PV_Comments
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(GroupControl1)
        Name = "Solar_PV_Comments"
        Size = New Size(861, 168)
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtArrayComments As TextBox
    Friend WithEvents lblComments As Label
End Class
