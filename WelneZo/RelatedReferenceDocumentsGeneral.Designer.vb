<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RelatedReferenceDocumentsGeneral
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
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditInstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Controls.Add(Me.LabelControl4)
        Me.GroupControlClient.Controls.Add(Me.TextEditInstallationAddress)
        Me.GroupControlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlClient.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(597, 101)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "RELATED REFERENCE DOCUMENTS"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(6, 24)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(262, 13)
        Me.LabelControl4.TabIndex = 45
        Me.LabelControl4.Text = "Related reference documents and certificate numbers:"
        '
        'TextEditInstallationAddress
        '
        Me.TextEditInstallationAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationAddress.Location = New System.Drawing.Point(6, 41)
        Me.TextEditInstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationAddress.Name = "TextEditInstallationAddress"
        Me.TextEditInstallationAddress.Size = New System.Drawing.Size(587, 55)
        Me.TextEditInstallationAddress.TabIndex = 44
        '
        'RelatedReferenceDocumentsGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControlClient)
        Me.Name = "RelatedReferenceDocumentsGeneral"
        Me.Size = New System.Drawing.Size(597, 101)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditInstallationAddress As DevExpress.XtraEditors.MemoEdit
End Class
