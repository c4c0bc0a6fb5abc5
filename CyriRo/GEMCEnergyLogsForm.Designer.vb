<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GEMCEnergyLogsForm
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
        DocumentViewer1 = New DevExpress.XtraPrinting.Preview.DocumentViewer()
        SuspendLayout()
        ' 
        ' PrintControl
        ' 
        DocumentViewer1.IsMetric = True
        DocumentViewer1.Location = New Point(0, 0)
        DocumentViewer1.Name = "PrintControl"
        DocumentViewer1.TabIndex = 0
        ' 
        ' GEMCEnergyLogsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(DocumentViewer1)
        Name = "GEMCEnergyLogsForm"
        Text = "MC Energy Logs"
        ResumeLayout(False)
    End Sub

    Friend WithEvents DocumentViewer1 As DevExpress.XtraPrinting.Preview.DocumentViewer
End Class
