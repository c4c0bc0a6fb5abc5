<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IsolatorEditorControl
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
        Me.ComboBox45 = New System.Windows.Forms.ComboBox()
        Me.Label256 = New System.Windows.Forms.Label()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBox45
        '
        Me.ComboBox45.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox45.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox45.FormattingEnabled = True
        Me.ComboBox45.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox45.Location = New System.Drawing.Point(332, 8)
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox45.Size = New System.Drawing.Size(50, 23)
        Me.ComboBox45.TabIndex = 84
        Me.ComboBox45.Visible = False
        '
        'Label256
        '
        Me.Label256.AutoSize = True
        Me.Label256.Location = New System.Drawing.Point(299, 11)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(39, 15)
        Me.Label256.TabIndex = 83
        Me.Label256.Text = "Πόλοι"
        Me.Label256.Visible = False
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.DropDownWidth = 170
        Me.ComboBox12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Items.AddRange(New Object() {"AC21", "AC22", "AC23", "AC20 (ISOLATING)"})
        Me.ComboBox12.Location = New System.Drawing.Point(46, 9)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(145, 23)
        Me.ComboBox12.TabIndex = 80
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown1.Location = New System.Drawing.Point(194, 9)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(66, 23)
        Me.NumericUpDown1.TabIndex = 81
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {63, 0, 0, 0})
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(264, 12)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(15, 15)
        Me.Label67.TabIndex = 79
        Me.Label67.Text = "A"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(7, 12)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(34, 13)
        Me.Label68.TabIndex = 82
        Me.Label68.Text = "Είδος"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IsolatorEditorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ComboBox45)
        Me.Controls.Add(Me.Label256)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.Label68)
        Me.Name = "IsolatorEditorControl"
        Me.Size = New System.Drawing.Size(390, 40)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBox45 As System.Windows.Forms.ComboBox
    Friend WithEvents Label256 As System.Windows.Forms.Label
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label

End Class
