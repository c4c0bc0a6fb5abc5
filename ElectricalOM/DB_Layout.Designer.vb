<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DB_Layout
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
        Me.SchematicsControl1 = New PelmeRa.SchematicsControl()
        Me.SuspendLayout()
        '
        'SchematicsControl1
        '
        Me.SchematicsControl1.ActiveDoc = Nothing
        Me.SchematicsControl1.BaseControl = Nothing
        Me.SchematicsControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SchematicsControl1.Location = New System.Drawing.Point(0, 0)
        Me.SchematicsControl1.Name = "SchematicsControl1"
        Me.SchematicsControl1.pg = Nothing
        Me.SchematicsControl1.Size = New System.Drawing.Size(792, 485)
        Me.SchematicsControl1._SymbolsLibraryControl = Nothing
        Me.SchematicsControl1.TabIndex = 0
        '
        'DB_Layout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(792, 485)
        Me.Controls.Add(Me.SchematicsControl1)
        Me.Name = "DB_Layout"
        Me.Text = "DB_Layout"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SchematicsControl1 As PelmeRa.SchematicsControl
End Class
