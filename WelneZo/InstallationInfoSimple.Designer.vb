<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InstallationInfoSimple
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
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditInstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditInstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.TextEditInstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Controls.Add(Me.SimpleButton1)
        Me.GroupControlClient.Controls.Add(Me.TextEditInstallationPostCode)
        Me.GroupControlClient.Controls.Add(Me.LabelControl2)
        Me.GroupControlClient.Controls.Add(Me.LabelControl4)
        Me.GroupControlClient.Controls.Add(Me.TextEditInstallationAddress)
        Me.GroupControlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlClient.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(855, 67)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "INSTALLATION DETAILS"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(135, 24)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton1.TabIndex = 50
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "..."
        '
        'TextEditInstallationPostCode
        '
        Me.TextEditInstallationPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationPostCode.Location = New System.Drawing.Point(775, 29)
        Me.TextEditInstallationPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationPostCode.Name = "TextEditInstallationPostCode"
        Me.TextEditInstallationPostCode.Size = New System.Drawing.Size(75, 20)
        Me.TextEditInstallationPostCode.TabIndex = 49
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Location = New System.Drawing.Point(710, 32)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl2.TabIndex = 48
        Me.LabelControl2.Text = "Postcode"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(6, 26)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl4.TabIndex = 45
        Me.LabelControl4.Text = "Installation Address"
        '
        'TextEditInstallationAddress
        '
        Me.TextEditInstallationAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationAddress.Location = New System.Drawing.Point(178, 24)
        Me.TextEditInstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationAddress.Name = "TextEditInstallationAddress"
        Me.TextEditInstallationAddress.Size = New System.Drawing.Size(503, 40)
        Me.TextEditInstallationAddress.TabIndex = 44
        '
        'InstallationInfoSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControlClient)
        Me.Name = "InstallationInfoSimple"
        Me.Size = New System.Drawing.Size(855, 67)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.TextEditInstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditInstallationPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditInstallationAddress As DevExpress.XtraEditors.MemoEdit

End Class
