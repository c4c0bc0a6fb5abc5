<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDPreview))
        Me.PdViewer1 = New ElectricalOMCommon.PDViewer()
        Me.SuspendLayout()
        '
        'PdViewer1
        '
        Me.PdViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PdViewer1.isSave = Nothing
        Me.PdViewer1.Location = New System.Drawing.Point(0, 0)
        Me.PdViewer1.Name = "PdViewer1"
        Me.PdViewer1.SelectedNode = Nothing
        Me.PdViewer1.Size = New System.Drawing.Size(738, 498)
        Me.PdViewer1.TabIndex = 0
        '
        'PDPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(738, 498)
        Me.Controls.Add(Me.PdViewer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PDPreview"
        Me.Text = "PDPreview"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PdViewer1 As PDViewer
End Class
