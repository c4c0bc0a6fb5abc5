<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS_7909_Controls_Page1
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BS7909_G1_Part11 = New WelneZo.BS7909_G1_Part1()
        Me.BS7909_G1_Part21 = New WelneZo.BS7909_G1_Part2()
        Me.BS7909_G1_Part31 = New WelneZo.BS7909_G1_Part3()
        Me.BS7909_G1_Part41 = New WelneZo.BS7909_G1_Part4()
        Me.SuspendLayout()
        '
        'BS7909_G1_Part11
        '
        Me.BS7909_G1_Part11.Location = New System.Drawing.Point(-2, 0)
        Me.BS7909_G1_Part11.Name = "BS7909_G1_Part11"
        Me.BS7909_G1_Part11.Size = New System.Drawing.Size(857, 182)
        Me.BS7909_G1_Part11.TabIndex = 0
        '
        'BS7909_G1_Part21
        '
        Me.BS7909_G1_Part21.Location = New System.Drawing.Point(0, 186)
        Me.BS7909_G1_Part21.Name = "BS7909_G1_Part21"
        Me.BS7909_G1_Part21.Size = New System.Drawing.Size(855, 550)
        Me.BS7909_G1_Part21.TabIndex = 1
        '
        'BS7909_G1_Part31
        '
        Me.BS7909_G1_Part31.Location = New System.Drawing.Point(0, 738)
        Me.BS7909_G1_Part31.Name = "BS7909_G1_Part31"
        Me.BS7909_G1_Part31.Size = New System.Drawing.Size(855, 179)
        Me.BS7909_G1_Part31.TabIndex = 2
        '
        'BS7909_G1_Part41
        '
        Me.BS7909_G1_Part41.Location = New System.Drawing.Point(-2, 911)
        Me.BS7909_G1_Part41.Name = "BS7909_G1_Part41"
        Me.BS7909_G1_Part41.Size = New System.Drawing.Size(857, 187)
        Me.BS7909_G1_Part41.TabIndex = 3
        '
        'BS_7909_Controls_Page1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.BS7909_G1_Part41)
        Me.Controls.Add(Me.BS7909_G1_Part31)
        Me.Controls.Add(Me.BS7909_G1_Part21)
        Me.Controls.Add(Me.BS7909_G1_Part11)
        Me.Name = "BS_7909_Controls_Page1"
        Me.Size = New System.Drawing.Size(857, 1111)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BS7909_G1_Part11 As BS7909_G1_Part1
    Friend WithEvents BS7909_G1_Part21 As BS7909_G1_Part2
    Friend WithEvents BS7909_G1_Part31 As BS7909_G1_Part3
    Friend WithEvents BS7909_G1_Part41 As BS7909_G1_Part4
End Class
