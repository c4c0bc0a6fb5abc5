<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiscriminationStudyControl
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
        Me.PdViewer1.Size = New System.Drawing.Size(904, 503)
        Me.PdViewer1.TabIndex = 1
        '
        'DiscriminationStudyControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.PdViewer1)
        Me.Name = "DiscriminationStudyControl"
        Me.Size = New System.Drawing.Size(904, 503)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents PdViewer1 As ElectricalOMCommon.PDViewer

End Class
