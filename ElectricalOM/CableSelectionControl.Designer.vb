<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CableSelectionControl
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxIt = New System.Windows.Forms.TextBox()
        Me.TextBoxR = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxX = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxZ = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelXZ = New System.Windows.Forms.Panel()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelXZ.SuspendLayout()
        Me.SuspendLayout()
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown1.Location = New System.Drawing.Point(560, 47)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 23)
        Me.NumericUpDown1.TabIndex = 122
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(465, 50)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 22)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Παράλληλα"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(394, 47)
        Me.ComboBox6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(70, 23)
        Me.ComboBox6.TabIndex = 116
        '
        'TextBox5
        '
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Location = New System.Drawing.Point(708, 47)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(57, 23)
        Me.TextBox5.TabIndex = 117
        Me.TextBox5.Text = "0"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(618, 51)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 21)
        Me.Label8.TabIndex = 118
        Me.Label8.Text = "Μήκος (m)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.DropDownWidth = 625
        Me.ComboBox5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(108, 14)
        Me.ComboBox5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(656, 23)
        Me.ComboBox5.TabIndex = 114
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(292, 52)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 15)
        Me.Label6.TabIndex = 119
        Me.Label6.Text = "Διατομή (mm²)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 51)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 15)
        Me.Label12.TabIndex = 120
        Me.Label12.Text = "Εγκατάσταση"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Items.AddRange(New Object() {"Επιφανιακά", "Σε σωλήνα", "Στον αέρα", "Στο έδαφος"})
        Me.ComboBox9.Location = New System.Drawing.Point(108, 47)
        Me.ComboBox9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(168, 23)
        Me.ComboBox9.TabIndex = 115
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 15)
        Me.Label1.TabIndex = 123
        Me.Label1.Text = "Καλώδιο"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 92)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 15)
        Me.Label3.TabIndex = 124
        Me.Label3.Text = "It (A)"
        '
        'TextBoxIt
        '
        Me.TextBoxIt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIt.Location = New System.Drawing.Point(158, 89)
        Me.TextBoxIt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIt.Name = "TextBoxIt"
        Me.TextBoxIt.ReadOnly = True
        Me.TextBoxIt.Size = New System.Drawing.Size(70, 23)
        Me.TextBoxIt.TabIndex = 125
        Me.TextBoxIt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxR
        '
        Me.TextBoxR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxR.Location = New System.Drawing.Point(346, 89)
        Me.TextBoxR.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxR.Name = "TextBoxR"
        Me.TextBoxR.ReadOnly = True
        Me.TextBoxR.Size = New System.Drawing.Size(70, 23)
        Me.TextBoxR.TabIndex = 127
        Me.TextBoxR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(301, 92)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 15)
        Me.Label4.TabIndex = 126
        Me.Label4.Text = "R (Ω)"
        '
        'TextBoxX
        '
        Me.TextBoxX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxX.Location = New System.Drawing.Point(59, 10)
        Me.TextBoxX.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxX.Name = "TextBoxX"
        Me.TextBoxX.ReadOnly = True
        Me.TextBoxX.Size = New System.Drawing.Size(70, 23)
        Me.TextBoxX.TabIndex = 129
        Me.TextBoxX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 14)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 15)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "X (Ω)"
        '
        'TextBoxZ
        '
        Me.TextBoxZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxZ.Location = New System.Drawing.Point(218, 10)
        Me.TextBoxZ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxZ.Name = "TextBoxZ"
        Me.TextBoxZ.ReadOnly = True
        Me.TextBoxZ.Size = New System.Drawing.Size(70, 23)
        Me.TextBoxZ.TabIndex = 131
        Me.TextBoxZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(173, 14)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 15)
        Me.Label7.TabIndex = 130
        Me.Label7.Text = "Z (Ω)"
        '
        'PanelXZ
        '
        Me.PanelXZ.Controls.Add(Me.TextBoxZ)
        Me.PanelXZ.Controls.Add(Me.Label5)
        Me.PanelXZ.Controls.Add(Me.Label7)
        Me.PanelXZ.Controls.Add(Me.TextBoxX)
        Me.PanelXZ.Location = New System.Drawing.Point(446, 78)
        Me.PanelXZ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelXZ.Name = "PanelXZ"
        Me.PanelXZ.Size = New System.Drawing.Size(294, 43)
        Me.PanelXZ.TabIndex = 132
        '
        'CableSelectionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TextBoxR)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxIt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ComboBox9)
        Me.Controls.Add(Me.PanelXZ)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "CableSelectionControl"
        Me.Size = New System.Drawing.Size(769, 121)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelXZ.ResumeLayout(False)
        Me.PanelXZ.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxIt As TextBox
    Friend WithEvents TextBoxR As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxX As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxZ As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents PanelXZ As Panel
End Class
