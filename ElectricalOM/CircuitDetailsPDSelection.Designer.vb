<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircuitDetailsPDSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CircuitDetailsPDSelection))
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxUse = New System.Windows.Forms.CheckBox()
        Me.ProtectiveDeviceSelectorControl1 = New ProtectiveDeviceSelectorControl()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(158, 194)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 27)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(252, 194)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 27)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(14, 188)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(456, 2)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "        "
        '
        'CheckBoxUse
        '
        Me.CheckBoxUse.AutoSize = True
        Me.CheckBoxUse.Checked = True
        Me.CheckBoxUse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxUse.Location = New System.Drawing.Point(394, 6)
        Me.CheckBoxUse.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUse.Name = "CheckBoxUse"
        Me.CheckBoxUse.Size = New System.Drawing.Size(45, 19)
        Me.CheckBoxUse.TabIndex = 4
        Me.CheckBoxUse.Text = "Use"
        Me.CheckBoxUse.UseVisualStyleBackColor = True
        '
        'ProtectiveDeviceSelectorControl1
        '
        Me.ProtectiveDeviceSelectorControl1.Location = New System.Drawing.Point(33, 31)
        Me.ProtectiveDeviceSelectorControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProtectiveDeviceSelectorControl1.Name = "ProtectiveDeviceSelectorControl1"
        Me.ProtectiveDeviceSelectorControl1.Size = New System.Drawing.Size(438, 149)
        Me.ProtectiveDeviceSelectorControl1.TabIndex = 5
        '
        'CircuitDetailsPDSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(484, 225)
        Me.Controls.Add(Me.ProtectiveDeviceSelectorControl1)
        Me.Controls.Add(Me.CheckBoxUse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CircuitDetailsPDSelection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protective Device Selection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxUse As System.Windows.Forms.CheckBox
    Friend WithEvents ProtectiveDeviceSelectorControl1 As ProtectiveDeviceSelectorControl
End Class
