<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me._panel_control = New PelmeRa.PanelControl()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me._panel_control.Dock = System.Windows.Forms.DockStyle.Fill
        Me._panel_control.Location = New System.Drawing.Point(0, 0)
        Me._panel_control.Name = "PanelControl1"
        Me._panel_control.Size = New System.Drawing.Size(1102, 639)
        Me._panel_control.TabIndex = 0
        '
        'PanelForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1102, 639)
        Me.Controls.Add(Me._panel_control)
        Me.Name = "PanelForm"
        Me.Text = "PanelForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents _panel_control As PanelControl
End Class
