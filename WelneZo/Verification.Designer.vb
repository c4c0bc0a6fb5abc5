<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Verification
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
        Me.CheckEdit3 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Controls.Add(Me.CheckEdit3)
        Me.GroupControlClient.Controls.Add(Me.CheckEdit2)
        Me.GroupControlClient.Controls.Add(Me.LabelControl1)
        Me.GroupControlClient.Controls.Add(Me.CheckEdit1)
        Me.GroupControlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlClient.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(856, 76)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "VERIFICATION"
        '
        'CheckEdit3
        '
        Me.CheckEdit3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit3.Location = New System.Drawing.Point(146, 52)
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit3.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.CheckEdit3.Properties.Caption = "To be decided by the purchaser or user"
        Me.CheckEdit3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckEdit3.Size = New System.Drawing.Size(220, 19)
        Me.CheckEdit3.TabIndex = 83
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit2.Location = New System.Drawing.Point(88, 52)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit2.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.CheckEdit2.Properties.Caption = "No"
        Me.CheckEdit2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckEdit2.Size = New System.Drawing.Size(52, 19)
        Me.CheckEdit2.TabIndex = 82
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(5, 23)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(698, 13)
        Me.LabelControl1.TabIndex = 81
        Me.LabelControl1.Text = "Verification that the system complies with BS 5839-1:2017 should be carried out, " &
    "on completion, in accordance with Clause 43 of BS 5839-1:2017:"
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckEdit1.Location = New System.Drawing.Point(5, 52)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckEdit1.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.CheckEdit1.Properties.Caption = "Yes"
        Me.CheckEdit1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckEdit1.Size = New System.Drawing.Size(77, 19)
        Me.CheckEdit1.TabIndex = 46
        '
        'Verification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControlClient)
        Me.Name = "Verification"
        Me.Size = New System.Drawing.Size(856, 76)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
End Class
