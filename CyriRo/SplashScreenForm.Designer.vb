<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SplashScreenForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        pbWait = New ProgressBar()
        lblWaitText = New Label()
        Panel1 = New Panel()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' pbWait
        ' 
        pbWait.Location = New Point(12, 45)
        pbWait.Name = "pbWait"
        pbWait.Size = New Size(178, 25)
        pbWait.Style = ProgressBarStyle.Marquee
        pbWait.TabIndex = 0
        pbWait.UseWaitCursor = True
        ' 
        ' lblWaitText
        ' 
        lblWaitText.AutoSize = True
        lblWaitText.Font = New Font("Segoe UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblWaitText.Location = New Point(12, 9)
        lblWaitText.Name = "lblWaitText"
        lblWaitText.Size = New Size(92, 20)
        lblWaitText.TabIndex = 1
        lblWaitText.Text = "Please wait..."
        lblWaitText.UseWaitCursor = True
        ' 
        ' Panel1
        ' 
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(pbWait)
        Panel1.Controls.Add(lblWaitText)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(202, 82)
        Panel1.TabIndex = 2
        Panel1.UseWaitCursor = True
        ' 
        ' SplashScreenForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = SystemColors.ControlLightLight
        ClientSize = New Size(202, 82)
        Controls.Add(Panel1)
        FormBorderStyle = FormBorderStyle.None
        MaximizeBox = False
        MinimizeBox = False
        Name = "SplashScreenForm"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        UseWaitCursor = True
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents pbWait As ProgressBar
    Friend WithEvents lblWaitText As Label
    Friend WithEvents Panel1 As Panel
End Class
