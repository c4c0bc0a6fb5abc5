<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Plan3D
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
        Me.MiviTroBaseControl1 = New MiviTro.Professional.Control.MiviTroBaseControl()
        Me.SuspendLayout()
        '
        'MiviTroBaseControl1
        '
        Me.MiviTroBaseControl1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.MiviTroBaseControl1.AllowDrop = True
        Me.MiviTroBaseControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MiviTroBaseControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MiviTroBaseControl1.Location = New System.Drawing.Point(0, 0)
        Me.MiviTroBaseControl1.Name = "MiviTroBaseControl1"
        Me.MiviTroBaseControl1.Size = New System.Drawing.Size(769, 369)
        Me.MiviTroBaseControl1.TabIndex = 0
        '
        'Plan3D
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.MiviTroBaseControl1)
        Me.Name = "Plan3D"
        Me.Size = New System.Drawing.Size(769, 369)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MiviTroBaseControl1 As MiviTro.Professional.Control.MiviTroBaseControl

End Class
