<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SchematicsForm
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
        Me.SymbolsLibraryControl1 = New ElectricalOMCommon.SymbolsLibraryControl()
        Me.schematicsControl = New PelmeRa.SchematicsControl()
        Me.SuspendLayout()
        '
        'SymbolsLibraryControl1
        '
        Me.SymbolsLibraryControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SymbolsLibraryControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SymbolsLibraryControl1.Location = New System.Drawing.Point(473, 12)
        Me.SymbolsLibraryControl1.Name = "SymbolsLibraryControl1"
        Me.SymbolsLibraryControl1.Size = New System.Drawing.Size(350, 699)
        Me.SymbolsLibraryControl1.TabIndex = 1
        '
        'schematicsControl
        '
        Me.schematicsControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.schematicsControl.Location = New System.Drawing.Point(0, 0)
        Me.schematicsControl.Name = "schematicsControl"
        Me.schematicsControl.Size = New System.Drawing.Size(467, 711)
        Me.schematicsControl.TabIndex = 0
        '
        'SchematicsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(835, 711)
        Me.Controls.Add(Me.SymbolsLibraryControl1)
        Me.Controls.Add(Me.schematicsControl)
        Me.Name = "SchematicsForm"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents schematicsControl As SchematicsControl
    Friend WithEvents SymbolsLibraryControl1 As ElectricalOMCommon.SymbolsLibraryControl
End Class
