<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArcFlashForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArcFlashForm))
        Button1 = New System.Windows.Forms.Button()
        ArchFlashControl1 = New ArchFlashControl()
        SuspendLayout()
        ' 
        ' Button1
        ' 
        Button1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Button1.Location = New System.Drawing.Point(14, 786)
        Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(88, 27)
        Button1.TabIndex = 1
        Button1.Text = "OK"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' ArchFlashControl1
        ' 
        ArchFlashControl1.Dock = System.Windows.Forms.DockStyle.Fill
        ArchFlashControl1.Location = New System.Drawing.Point(0, 0)
        ArchFlashControl1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        ArchFlashControl1.Name = "ArchFlashControl1"
        ArchFlashControl1.Size = New System.Drawing.Size(1457, 826)
        ArchFlashControl1.TabIndex = 0
        ' 
        ' ArcFlashForm
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(96F, 96F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        ClientSize = New System.Drawing.Size(1457, 826)
        Controls.Add(Button1)
        Controls.Add(ArchFlashControl1)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ArcFlashForm"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Arc Flash"
        ResumeLayout(False)
    End Sub

    Friend WithEvents ArchFlashControl1 As ArchFlashControl
    Friend WithEvents Button1 As Button
End Class
