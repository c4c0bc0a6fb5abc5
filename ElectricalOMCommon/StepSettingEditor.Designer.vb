<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StepSettingEditor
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Ending = New TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StepMaxTol = New TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StepMinTol = New TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StepValue = New TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StepMax = New TextBoxEx()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.StepMin = New TextBoxEx()
        Me.UseStep = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHasOff = New System.Windows.Forms.CheckBox()
        Me.CheckBoxENDOFF = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxENDOFF)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Ending)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.StepMaxTol)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.StepMinTol)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.StepValue)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.StepMax)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.StepMin)
        Me.GroupBox1.Controls.Add(Me.UseStep)
        Me.GroupBox1.Controls.Add(Me.CheckBoxHasOff)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(674, 43)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Setting step"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(599, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "End"
        '
        'Ending
        '
        Me.Ending.Location = New System.Drawing.Point(628, 17)
        Me.Ending.Name = "Ending"
        Me.Ending.Size = New System.Drawing.Size(42, 20)
        Me.Ending.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(520, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "% Max"
        '
        'StepMaxTol
        '
        Me.StepMaxTol.Location = New System.Drawing.Point(561, 17)
        Me.StepMaxTol.Name = "StepMaxTol"
        Me.StepMaxTol.Size = New System.Drawing.Size(33, 20)
        Me.StepMaxTol.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(436, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "% Min"
        '
        'StepMinTol
        '
        Me.StepMinTol.Location = New System.Drawing.Point(477, 17)
        Me.StepMinTol.Name = "StepMinTol"
        Me.StepMinTol.Size = New System.Drawing.Size(37, 20)
        Me.StepMinTol.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(353, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Step"
        '
        'StepValue
        '
        Me.StepValue.Location = New System.Drawing.Point(383, 17)
        Me.StepValue.Name = "StepValue"
        Me.StepValue.Size = New System.Drawing.Size(48, 20)
        Me.StepValue.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(270, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Max"
        '
        'StepMax
        '
        Me.StepMax.Location = New System.Drawing.Point(299, 17)
        Me.StepMax.Name = "StepMax"
        Me.StepMax.Size = New System.Drawing.Size(48, 20)
        Me.StepMax.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(189, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Min"
        '
        'StepMin
        '
        Me.StepMin.Location = New System.Drawing.Point(216, 17)
        Me.StepMin.Name = "StepMin"
        Me.StepMin.Size = New System.Drawing.Size(48, 20)
        Me.StepMin.TabIndex = 1
        '
        'UseStep
        '
        Me.UseStep.AutoSize = True
        Me.UseStep.Location = New System.Drawing.Point(7, 20)
        Me.UseStep.Name = "UseStep"
        Me.UseStep.Size = New System.Drawing.Size(45, 17)
        Me.UseStep.TabIndex = 0
        Me.UseStep.Text = "Use"
        Me.UseStep.UseVisualStyleBackColor = True
        '
        'CheckBoxHasOff
        '
        Me.CheckBoxHasOff.AutoSize = True
        Me.CheckBoxHasOff.Location = New System.Drawing.Point(55, 20)
        Me.CheckBoxHasOff.Name = "CheckBoxHasOff"
        Me.CheckBoxHasOff.Size = New System.Drawing.Size(46, 17)
        Me.CheckBoxHasOff.TabIndex = 11
        Me.CheckBoxHasOff.Text = "OFF"
        Me.CheckBoxHasOff.UseVisualStyleBackColor = True
        '
        'CheckBoxENDOFF
        '
        Me.CheckBoxENDOFF.AutoSize = True
        Me.CheckBoxENDOFF.Location = New System.Drawing.Point(112, 20)
        Me.CheckBoxENDOFF.Name = "CheckBoxENDOFF"
        Me.CheckBoxENDOFF.Size = New System.Drawing.Size(72, 17)
        Me.CheckBoxENDOFF.TabIndex = 14
        Me.CheckBoxENDOFF.Text = "END-OFF"
        Me.CheckBoxENDOFF.UseVisualStyleBackColor = True
        '
        'StepSettingEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "StepSettingEditor"
        Me.Size = New System.Drawing.Size(680, 64)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StepMaxTol As TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StepMinTol As TextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StepValue As TextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StepMax As TextBoxEx
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents StepMin As TextBoxEx
    Friend WithEvents UseStep As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHasOff As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Ending As TextBoxEx
    Friend WithEvents CheckBoxENDOFF As CheckBox
End Class
