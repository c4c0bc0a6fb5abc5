<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NEC_CableInsulationType
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Label1 = New Label()
        ComboboxInsulation = New ComboboxNoScroll()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(42, 8)
        Label1.Name = "Label1"
        Label1.Size = New Size(59, 15)
        Label1.TabIndex = 0
        Label1.Text = "Insulation"
        ' 
        ' ComboboxInsulation
        ' 
        ComboboxInsulation.DrawMode = DrawMode.OwnerDrawFixed
        ComboboxInsulation.DropDownStyle = ComboBoxStyle.DropDownList
        ComboboxInsulation.DropDownWidth = 300
        ComboboxInsulation.FlatStyle = FlatStyle.Popup
        ComboboxInsulation.FormattingEnabled = True
        ComboboxInsulation.Location = New Point(7, 29)
        ComboboxInsulation.Name = "ComboboxInsulation"
        ComboboxInsulation.Size = New Size(132, 24)
        ComboboxInsulation.TabIndex = 1
        ' 
        ' NEC_CableInsulationType
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(ComboboxInsulation)
        Controls.Add(Label1)
        Name = "NEC_CableInsulationType"
        Size = New Size(142, 59)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents ComboboxInsulation As ComboboxNoScroll

End Class
