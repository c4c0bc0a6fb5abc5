<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Test
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PlanDesign1 = New JalnoRix.PlanDesign()
        Me.SuspendLayout()
        '
        'PlanDesign1
        '
        Me.PlanDesign1.ActiveDoc = Nothing
        Me.PlanDesign1.BaseControl = Nothing
        Me.PlanDesign1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlanDesign1.Location = New System.Drawing.Point(0, 0)
        Me.PlanDesign1.Name = "PlanDesign1"
        Me.PlanDesign1.Size = New System.Drawing.Size(915, 526)
        Me.PlanDesign1.TabIndex = 0
        '
        'Test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(915, 526)
        Me.Controls.Add(Me.PlanDesign1)
        Me.Name = "Test"
        Me.Text = "Test"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PlanDesign1 As PlanDesign
End Class
