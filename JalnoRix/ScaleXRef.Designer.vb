<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ScaleXRef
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDownScaleDistance = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxX = New System.Windows.Forms.CheckBox()
        Me.CheckBoxY = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.NumericUpDownScaleDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(341, 16)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(47, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Set"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Scale based on a known distance (m)"
        '
        'NumericUpDownScaleDistance
        '
        Me.NumericUpDownScaleDistance.DecimalPlaces = 2
        Me.NumericUpDownScaleDistance.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownScaleDistance.Location = New System.Drawing.Point(230, 16)
        Me.NumericUpDownScaleDistance.Name = "NumericUpDownScaleDistance"
        Me.NumericUpDownScaleDistance.Size = New System.Drawing.Size(105, 23)
        Me.NumericUpDownScaleDistance.TabIndex = 2
        Me.NumericUpDownScaleDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxX
        '
        Me.CheckBoxX.AutoSize = True
        Me.CheckBoxX.Checked = True
        Me.CheckBoxX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxX.Location = New System.Drawing.Point(132, 46)
        Me.CheckBoxX.Name = "CheckBoxX"
        Me.CheckBoxX.Size = New System.Drawing.Size(63, 19)
        Me.CheckBoxX.TabIndex = 3
        Me.CheckBoxX.Text = "Scale X"
        Me.CheckBoxX.UseVisualStyleBackColor = True
        '
        'CheckBoxY
        '
        Me.CheckBoxY.AutoSize = True
        Me.CheckBoxY.Checked = True
        Me.CheckBoxY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxY.Location = New System.Drawing.Point(221, 46)
        Me.CheckBoxY.Name = "CheckBoxY"
        Me.CheckBoxY.Size = New System.Drawing.Size(63, 19)
        Me.CheckBoxY.TabIndex = 4
        Me.CheckBoxY.Text = "Scale Y"
        Me.CheckBoxY.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(111, 110)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(198, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Scale mm to m"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(195, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "or"
        '
        'ScaleXRef
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(404, 145)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBoxY)
        Me.Controls.Add(Me.CheckBoxX)
        Me.Controls.Add(Me.NumericUpDownScaleDistance)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScaleXRef"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scale xref"
        CType(Me.NumericUpDownScaleDistance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents NumericUpDownScaleDistance As NumericUpDown
    Friend WithEvents CheckBoxX As CheckBox
    Friend WithEvents CheckBoxY As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
End Class
