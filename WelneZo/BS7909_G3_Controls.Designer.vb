<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BS7909_G3_Controls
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
        Me.BS7909_G3_Part11 = New WelneZo.BS7909_G3_Part1()
        Me.BS7909_G3_Part31 = New WelneZo.BS7909_G3_Part3()
        Me.BS7909_G3_Part41 = New WelneZo.BS7909_G3_Part4()
        Me.SuspendLayout()
        '
        'BS7909_G3_Part11
        '
        Me.BS7909_G3_Part11.Location = New System.Drawing.Point(0, 0)
        Me.BS7909_G3_Part11.Name = "BS7909_G3_Part11"
        Me.BS7909_G3_Part11.Size = New System.Drawing.Size(909, 263)
        Me.BS7909_G3_Part11.TabIndex = 0
        '
        'BS7909_G3_Part31
        '
        Me.BS7909_G3_Part31.Location = New System.Drawing.Point(-1, 269)
        Me.BS7909_G3_Part31.Name = "BS7909_G3_Part31"
        Me.BS7909_G3_Part31.Size = New System.Drawing.Size(910, 308)
        Me.BS7909_G3_Part31.TabIndex = 1
        '
        'BS7909_G3_Part41
        '
        Me.BS7909_G3_Part41.Location = New System.Drawing.Point(-4, 583)
        Me.BS7909_G3_Part41.Name = "BS7909_G3_Part41"
        Me.BS7909_G3_Part41.Size = New System.Drawing.Size(910, 57)
        Me.BS7909_G3_Part41.TabIndex = 2
        '
        'BS7909_G3_Controls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BS7909_G3_Part41)
        Me.Controls.Add(Me.BS7909_G3_Part31)
        Me.Controls.Add(Me.BS7909_G3_Part11)
        Me.Name = "BS7909_G3_Controls"
        Me.Size = New System.Drawing.Size(909, 697)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BS7909_G3_Part11 As BS7909_G3_Part1
    Friend WithEvents BS7909_G3_Part31 As BS7909_G3_Part3
    Friend WithEvents BS7909_G3_Part41 As BS7909_G3_Part4

End Class
