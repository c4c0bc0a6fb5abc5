<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolsLibrary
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SymbolsLibrary))
        SymbolsLibraryControl1 = New SymbolsLibraryControl()
        SuspendLayout()
        ' 
        ' SymbolsLibraryControl1
        ' 
        SymbolsLibraryControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        SymbolsLibraryControl1.BorderStyle = BorderStyle.FixedSingle
        SymbolsLibraryControl1.Location = New Point(8, 10)
        SymbolsLibraryControl1.Name = "SymbolsLibraryControl1"
        SymbolsLibraryControl1.PlanControl = Nothing
        SymbolsLibraryControl1.SchematicControl = Nothing
        SymbolsLibraryControl1.Size = New Size(644, 396)
        SymbolsLibraryControl1.TabIndex = 0
        ' 
        ' SymbolsLibrary
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(664, 408)
        Controls.Add(SymbolsLibraryControl1)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MinimizeBox = False
        Name = "SymbolsLibrary"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Symbols library"
        ResumeLayout(False)
    End Sub

    Public WithEvents SymbolsLibraryControl1 As SymbolsLibraryControl
End Class
